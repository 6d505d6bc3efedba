''' <summary>
''' Holds one set of serial, description, unit, visibility, alarm and offset settings and
''' round-trips them through XML. WriteXmlSettings emits each value as a child element and hands
''' Alarm and Offset to their own writers, while ReadXmlSettings consumes a wrapping element and
''' parses the same children back, so the element names in both methods must stay matched.
''' </summary>
Structure TcData
    Dim Serial As String
    Dim Description As String
    Dim ProcUnits As String
    Dim AmbUnits As String
    Dim Hide As Boolean
    Dim Alarm As AlarmData
    Dim Offset As CalOffsetData
    ''' <summary>
    ''' The reader is disposed when parsing ends, so callers should pass a dedicated reader such as
    ''' one from ReadSubtree. A field whose element is absent keeps its current value.
    ''' </summary>
    Sub ReadXmlSettings(ByVal xml As Xml.XmlReader)
        Using xml
            xml.ReadStartElement()  'TcSettings
            ' The ReadElementContentAs calls advance past their end tag, and any other node, such
            ' as whitespace or an end tag, is stepped over with Read, so the loop always makes
            ' progress.
            Do Until xml.EOF      'read each child element and parse as necessary
                If xml.NodeType = System.Xml.XmlNodeType.Element Then
                    Select Case xml.LocalName
                        Case "Serial"
                            Serial = xml.ReadElementContentAsString
                        Case "Description"
                            Description = xml.ReadElementContentAsString
                        Case "ProcUnits"
                            ProcUnits = xml.ReadElementContentAsString
                        Case "AmbUnits"
                            AmbUnits = xml.ReadElementContentAsString
                        Case "Hide"
                            Hide = xml.ReadElementContentAsBoolean
                        Case "Alarm"
                            ' The subtree reader confines the nested parser to this element. Once
                            ' it is closed, the outer reader sits on the Alarm end tag, which the
                            ' Else branch then passes.
                            Alarm.ReadXmlSettings(xml.ReadSubtree)
                        Case "Offset"
                            Offset.ReadXmlSettings(xml.ReadSubtree)
                        Case Else
                            ' Unknown elements are skipped whole, so extra settings in the file
                            ' are ignored.
                            xml.Skip()
                    End Select
                Else
                    xml.Read()
                End If
            Loop
        End Using

    End Sub

    ''' <summary>
    ''' Only the child elements are written, so the caller must open and close the enclosing element
    ''' that ReadXmlSettings expects to consume first.
    ''' </summary>
    Sub WriteXmlSettings(ByVal xml As Xml.XmlWriter)

        xml.WriteStartElement("Serial")
        xml.WriteValue(Serial)
        xml.WriteEndElement()

        xml.WriteStartElement("Description")
        xml.WriteValue(Description)
        xml.WriteEndElement()

        xml.WriteStartElement("ProcUnits")
        xml.WriteValue(ProcUnits)
        xml.WriteEndElement()

        xml.WriteStartElement("AmbUnits")
        xml.WriteValue(AmbUnits)
        xml.WriteEndElement()

        xml.WriteStartElement("Hide")
        xml.WriteValue(Hide)
        xml.WriteEndElement()

        xml.WriteStartElement("Alarm")
        Alarm.WriteXmlSettings(xml)
        xml.WriteEndElement()

        xml.WriteStartElement("Offset")
        Offset.WriteXmlSettings(xml)
        xml.WriteEndElement()

    End Sub
End Structure
