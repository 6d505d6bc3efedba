Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Xml
Imports Microsoft.Win32

''' <summary>
''' What the forms share: the detected devices, the channel and chart settings, and the routines
''' that keep those settings in the registry from one run to the next.
''' </summary>
Module modRegistry

    ''' <summary>
    ''' One detected USB device. A class, so changing an entry taken from USBSerialPorts changes the
    ''' entry itself.
    ''' </summary>
    Public Class SerialPortData
        Public SP As SerialPort
        Public PortName As String = ""
        Public Serial As String = ""
        Public UnitID As String = ""
        Public UnitName As String = ""
        Public UnitFirmware As String = ""
        Public UnitBaseUnits As String = ""
        Public UnitSensor As String = ""
        Public UnitRange As String = ""
        Public UnitDPlaces As String = "0"
        Public AllowIFilter As Boolean
        Public AllowMFilter As Boolean
        Public AllowBFilter As Boolean
        Public AllowRtdChange As Boolean
        Public AllowTcChange As Boolean
        Public AllowEmissivity As Boolean
        Public ShowAmbient As Boolean
        Public ShowDecimalPoint As Boolean
        Public ShowDewPoint As Boolean
        Public IFilterValue As String = "0"
        Public MFilterValue As String = "0"
        Public BFilterValue As String = "0"
        Public Emissivity As String = "1"
    End Class

    ''' <summary>
    ''' Limits and title of one chart axis.
    ''' </summary>
    Public Structure AxisData
        Dim Min As Integer
        Dim Max As Integer
        Dim Title As String
    End Structure

    ' Detected devices, keyed by PortName
    Public USBSerialPorts As New Collection

    ' Settings of the twelve channels and their chart lines
    Public TD(11) As TcData
    Public ChartDS(11) As ChartDataSource
    Public LeftAxis As AxisData
    Public RightAxis As AxisData
    ' 0 ANSI, 1 IEC, 2 JAPAN
    Public TCColorCode As Integer
    ' Seconds between logged points
    Public LogInterval As Integer
    Public MaxDataPoints As Integer
    ' 0 ends the session at MaxDataPoints, 1 keeps scrolling
    Public LogTermination As Integer
    ' The channel being configured
    Public EditChannel As Integer
    ' Set by a response timer when a device does not answer in time
    Public TimeOut As Boolean

    Private Const SettingsKey As String = "Software\ZENTATOR Central\MeldeVel"
    Private Const SettingsValue As String = "Settings"

    ''' <summary>
    ''' Loads the settings saved by PutSettings. Without saved settings every channel starts empty,
    ''' with the values of SetDefaults.
    ''' </summary>
    Public Sub GetSettings()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim saved As String = Nothing

        SetDefaults()
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(SettingsKey)
            If key IsNot Nothing Then saved = CStr(key.GetValue(SettingsValue, Nothing))
        End Using
        If String.IsNullOrEmpty(saved) Then Exit Sub

        Using xml As XmlReader = XmlReader.Create(New StringReader(saved))
            xml.ReadStartElement()  'Settings
            Do Until xml.EOF
                If xml.NodeType = XmlNodeType.Element Then
                    ' Each routine that reads a subtree leaves the reader on that element's end,
                    ' so the loop goes on with the next sibling.
                    Select Case xml.LocalName
                        Case "TcSettings"
                            If i <= 11 Then TD(i).ReadXmlSettings(xml.ReadSubtree)
                            i += 1
                        Case "ChartSettings"
                            If j <= 11 Then ChartDS(j).ReadXmlSettings(xml.ReadSubtree)
                            j += 1
                        Case "LeftAxis"
                            ReadAxis(xml.ReadSubtree, LeftAxis)
                        Case "RightAxis"
                            ReadAxis(xml.ReadSubtree, RightAxis)
                        Case "TCColorCode"
                            TCColorCode = xml.ReadElementContentAsInt
                        Case "LogInterval"
                            LogInterval = xml.ReadElementContentAsInt
                        Case "MaxDataPoints"
                            MaxDataPoints = xml.ReadElementContentAsInt
                        Case "LogTermination"
                            LogTermination = xml.ReadElementContentAsInt
                        Case Else
                            xml.Skip()
                    End Select
                Else
                    xml.Read()
                End If
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Saves TD, ChartDS, both axes, the colour code and the log settings. The XML is indented;
    ''' the readers take it with or without whitespace between elements.
    ''' </summary>
    Public Sub PutSettings()
        Dim sb As New StringBuilder
        Dim ws As New XmlWriterSettings

        ws.Indent = True
        Using xml As XmlWriter = XmlWriter.Create(sb, ws)
            xml.WriteStartElement("Settings")
            For i As Integer = 0 To 11
                xml.WriteStartElement("TcSettings")
                TD(i).WriteXmlSettings(xml)
                xml.WriteEndElement()
            Next
            For i As Integer = 0 To 11
                xml.WriteStartElement("ChartSettings")
                ChartDS(i).WriteXmlSettings(xml)
                xml.WriteEndElement()
            Next
            WriteAxis(xml, "LeftAxis", LeftAxis)
            WriteAxis(xml, "RightAxis", RightAxis)
            xml.WriteElementString("TCColorCode", TCColorCode.ToString)
            xml.WriteElementString("LogInterval", LogInterval.ToString)
            xml.WriteElementString("MaxDataPoints", MaxDataPoints.ToString)
            xml.WriteElementString("LogTermination", LogTermination.ToString)
            xml.WriteEndElement()
        End Using

        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(SettingsKey)
            key.SetValue(SettingsValue, sb.ToString)
        End Using
    End Sub

    Private Sub SetDefaults()
        Dim colors() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Brown, _
                                 Color.Magenta, Color.Teal, Color.Olive, Color.Navy, Color.Maroon, Color.Black}
        For i As Integer = 0 To 11
            TD(i) = New TcData
            TD(i).Serial = ""
            ' Distinct names: Mono's CheckedListBox (dlgStartLog) checks equal items together
            TD(i).Description = "Channel " & (i + 1).ToString
            TD(i).ProcUnits = "°F"
            TD(i).AmbUnits = "°F"
            TD(i).Alarm.Units = "°F"
            TD(i).Offset.Units = "°F"
            ChartDS(i) = New ChartDataSource
            ChartDS(i).Enabled = True
            ChartDS(i).Visible = True
            ChartDS(i).ProcColor = colors(i).ToArgb
            ChartDS(i).AmbColor = ControlPaint.Light(colors(i)).ToArgb
            ChartDS(i).PlotProcLeftAxis = True
            ChartDS(i).PlotAmbLeftAxis = True
        Next
        LeftAxis.Min = 0
        LeftAxis.Max = 200
        LeftAxis.Title = "Process"
        RightAxis.Min = 0
        RightAxis.Max = 100
        RightAxis.Title = "Ambient"
        TCColorCode = 0
        LogInterval = 1
        MaxDataPoints = 1000
        LogTermination = 0
    End Sub

    Private Sub ReadAxis(ByVal xml As XmlReader, ByRef axis As AxisData)
        Using xml
            xml.ReadStartElement()
            Do While Not xml.EOF
                If xml.NodeType <> XmlNodeType.Element Then
                    xml.Read()
                Else
                    Select Case xml.LocalName
                        Case "Min"
                            axis.Min = xml.ReadElementContentAsInt
                        Case "Max"
                            axis.Max = xml.ReadElementContentAsInt
                        Case "Title"
                            axis.Title = xml.ReadElementContentAsString
                        Case Else
                            xml.Skip()
                    End Select
                End If
            Loop
        End Using
    End Sub

    Private Sub WriteAxis(ByVal xml As XmlWriter, ByVal name As String, ByVal axis As AxisData)
        xml.WriteStartElement(name)
        xml.WriteElementString("Min", axis.Min.ToString)
        xml.WriteElementString("Max", axis.Max.ToString)
        xml.WriteElementString("Title", axis.Title)
        xml.WriteEndElement()
    End Sub

    ''' <summary>
    ''' A calibration offset, a difference, given in fromUnits, in toUnits: 9 °F is 5 °C. Units
    ''' that do not convert to each other keep it as it is.
    ''' </summary>
    Public Function OffsetIn(ByVal offset As Decimal, ByVal fromUnits As String, ByVal toUnits As String) As Decimal
        Dim f As ZENTATOR_Control.lib.Units = ZENTATOR_Control.lib.Units.LookupByDisplayName(fromUnits)
        Dim t As ZENTATOR_Control.lib.Units = ZENTATOR_Control.lib.Units.LookupByDisplayName(toUnits)
        Return CDec(f.ConvertTo(offset, t) - f.ConvertTo(0, t))
    End Function

End Module
