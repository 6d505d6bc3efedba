' Holds profile settings as value structures: calibration offsets, alarm limits with high and low
' properties, and chart series options. Each structure reads its fields from XML and writes them
' back. Every ReadXmlSettings takes a reader sitting on the structure's wrapper element, steps
' inside it, matches child elements by local name, skips unknown ones and disposes the reader when
' done. Every WriteXmlSettings emits only the child elements, so the caller writes the wrapper
' tags, as AlarmData does for Hi and Lo. Fields absent from the XML keep whatever value they had
' before the read.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO.Ports

Friend Structure CalOffsetData
    Dim ProcValue As Decimal
    Dim AmbValue As Decimal
    Dim Units As String

    Public Sub ReadXmlSettings(ByVal xml As XmlReader)
        ' The Using block disposes the reader passed in, so callers hand over a reader they no
        ' longer need, such as one from ReadSubtree. Disposing that kind moves the parent reader
        ' to the wrapper's end tag.
        Using xml
            ' ReadStartElement consumes the wrapper's start tag and throws if the reader is not on
            ' an element.
            xml.ReadStartElement()
            Do Until xml.EOF
                ' Only element nodes are matched by name; whitespace, comments and end tags fall
                ' to the Read branch, so the loop keeps advancing.
                If (xml.NodeType = XmlNodeType.Element) Then
                    Select Case xml.LocalName
                        Case "ProcValue"
                            ' ReadElementContentAsDecimal parses the text as an xs:decimal, for
                            ' example "12.5" regardless of culture, and leaves the reader past the
                            ' end tag, so no extra Read is needed.
                            Me.ProcValue = xml.ReadElementContentAsDecimal()
                        Case "AmbValue"
                            Me.AmbValue = xml.ReadElementContentAsDecimal()
                        Case "Units"
                            Me.Units = xml.ReadElementContentAsString()
                        Case Else
                            xml.Skip()
                    End Select
                Else
                    xml.Read()
                End If
            Loop
        End Using
    End Sub

    Public Sub WriteXmlSettings(ByVal xml As XmlWriter)
        xml.WriteStartElement("ProcValue")
        xml.WriteValue(Me.ProcValue)
        xml.WriteEndElement()
        xml.WriteStartElement("AmbValue")
        xml.WriteValue(Me.AmbValue)
        xml.WriteEndElement()
        xml.WriteStartElement("Units")
        xml.WriteValue(Me.Units)
        xml.WriteEndElement()
    End Sub

End Structure

Friend Structure AlarmProperty
    Dim Enable As Boolean
    Dim Value As Decimal

    Public Sub ReadXmlSettings(ByVal xml As XmlReader)
        Using xml
            xml.ReadStartElement()
            Do Until xml.EOF
                If (xml.NodeType = XmlNodeType.Element) Then
                    Select Case xml.LocalName
                        Case "Enable"
                            ' Accepts the xs:boolean forms true, false, 1 and 0; WriteValue below
                            ' writes true or false.
                            Me.Enable = xml.ReadElementContentAsBoolean()
                        Case "Value"
                            Me.Value = xml.ReadElementContentAsDecimal()
                        Case Else
                            xml.Skip()
                    End Select
                Else
                    xml.Read()
                End If
            Loop
        End Using
    End Sub

    Public Sub WriteXmlSettings(ByVal xml As XmlWriter)
        xml.WriteStartElement("Enable")
        xml.WriteValue(Me.Enable)
        xml.WriteEndElement()
        xml.WriteStartElement("Value")
        xml.WriteValue(Me.Value)
        xml.WriteEndElement()
    End Sub
End Structure

Friend Structure AlarmData
    Dim Hi As AlarmProperty
    Dim Lo As AlarmProperty
    Dim Units As String

    Public Sub ReadXmlSettings(ByVal xml As XmlReader)
        Using xml
            xml.ReadStartElement()
            Do Until xml.EOF
                If (xml.NodeType = XmlNodeType.Element) Then
                    Select Case xml.LocalName
                        Case "Hi"
                            ' ReadSubtree limits the nested read to the Hi element. The nested
                            ' Using closes that subreader, leaving this reader on Hi's end tag for
                            ' the Read branch to pass. Because Hi is a field, the call fills it in
                            ' place.
                            Me.Hi.ReadXmlSettings(xml.ReadSubtree)
                        Case "Lo"
                            Me.Lo.ReadXmlSettings(xml.ReadSubtree)
                        Case "Units"
                            Me.Units = xml.ReadElementContentAsString()
                        Case Else
                            xml.Skip()
                    End Select
                Else
                    xml.Read()
                End If
            Loop
        End Using
    End Sub

    Public Sub WriteXmlSettings(ByVal xml As XmlWriter)
        ' AlarmProperty writes only Enable and Value, so the Hi and Lo wrapper tags are written
        ' here to match the names the reader looks for.
        xml.WriteStartElement("Hi")
        Me.Hi.WriteXmlSettings(xml)
        xml.WriteEndElement()
        xml.WriteStartElement("Lo")
        Me.Lo.WriteXmlSettings(xml)
        xml.WriteEndElement()
        xml.WriteStartElement("Units")
        xml.WriteValue(Me.Units)
        xml.WriteEndElement()
    End Sub
End Structure

Public Structure ChartDataSource
    Dim Enabled As Boolean
    Dim Visible As Boolean
    Dim IncludeAmbient As Boolean
    Dim ProcColor As Integer
    Dim AmbColor As Integer
    Dim PlotProcLeftAxis As Boolean
    Dim PlotAmbLeftAxis As Boolean

    Public Sub ReadXmlSettings(ByVal xml As XmlReader)
        Using xml
            xml.ReadStartElement()
            Do Until xml.EOF
                If (xml.NodeType = XmlNodeType.Element) Then
                    Select Case xml.LocalName
                        Case "Enabled"
                            Me.Enabled = xml.ReadElementContentAsBoolean()
                        Case "Visible"
                            Me.Visible = xml.ReadElementContentAsBoolean()
                        Case "IncludeAmbient"
                            Me.IncludeAmbient = xml.ReadElementContentAsBoolean()
                        Case "ProcColor"
                            ' ReadElementContentAsInt parses a 32-bit integer, and text outside
                            ' the Int32 range throws.
                            Me.ProcColor = xml.ReadElementContentAsInt
                        Case "AmbColor"
                            Me.AmbColor = xml.ReadElementContentAsInt
                        Case "PlotProcLeftAxis"
                            Me.PlotProcLeftAxis = xml.ReadElementContentAsBoolean()
                        Case "PlotAmbLeftAxis"
                            Me.PlotAmbLeftAxis = xml.ReadElementContentAsBoolean()
                        Case Else
                            xml.Skip()
                    End Select
                Else
                    xml.Read()
                End If
            Loop
        End Using
    End Sub

    Public Sub WriteXmlSettings(ByVal xml As XmlWriter)
        xml.WriteStartElement("Enabled")
        xml.WriteValue(Me.Enabled)
        xml.WriteEndElement()
        xml.WriteStartElement("Visible")
        xml.WriteValue(Me.Visible)
        xml.WriteEndElement()
        xml.WriteStartElement("IncludeAmbient")
        xml.WriteValue(Me.IncludeAmbient)
        xml.WriteEndElement()
        xml.WriteStartElement("ProcColor")
        xml.WriteValue(Me.ProcColor)
        xml.WriteEndElement()
        xml.WriteStartElement("AmbColor")
        xml.WriteValue(Me.AmbColor)
        xml.WriteEndElement()
        xml.WriteStartElement("PlotProcLeftAxis")
        xml.WriteValue(Me.PlotProcLeftAxis)
        xml.WriteEndElement()
        xml.WriteStartElement("PlotAmbLeftAxis")
        xml.WriteValue(Me.PlotAmbLeftAxis)
        xml.WriteEndElement()
    End Sub
End Structure
