Imports System.Globalization
Imports System.IO.Ports
Imports System.Management
Imports Microsoft.Win32
Imports ZENTATOR_Control.lib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' The FTDI USB-serial driver keeps one key for each adapter it has seen, named
    ' VID_0403+PID_6001+<serial number><interface letter>, with its port in 0000\Device Parameters.
    Private Const FtdiBus As String = "SYSTEM\CurrentControlSet\Enum\FTDIBUS"

    ' The electronics' operating range, 0 to 50 °C (32 to 122 °F). An ambient reading outside it is
    ' too hot or too cold for the device and blinks.
    Private Const AmbMinF As Double = 32
    Private Const AmbMaxF As Double = 122

    Public Delegate Sub SP_Received_Data_Delegate(ByVal portName As String)

    ''' <summary>
    ''' Opens each adapter the driver has recorded whose port is present now, identifies it with
    ''' FindDevice and puts it on its channel. Ports already in USBSerialPorts are left as they are.
    ''' </summary>
    Private Sub GetUSBSerialPorts()
        Dim present() As String = SerialPort.GetPortNames()
        Dim devices() As String = {}
        Dim found As Boolean

        Using bus As RegistryKey = Registry.LocalMachine.OpenSubKey(FtdiBus)
            If bus IsNot Nothing Then devices = bus.GetSubKeyNames()
        End Using

        For Each dev As String In devices
            Dim spd As New SerialPortData
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(FtdiBus & "\" & dev & "\0000\Device Parameters")
                If key IsNot Nothing Then spd.PortName = CStr(key.GetValue("PortName", ""))
            End Using
            ' The driver keeps the keys of unplugged adapters too: only present ports are opened.
            If Array.IndexOf(present, spd.PortName) < 0 OrElse USBSerialPorts.Contains(spd.PortName) Then Continue For

            ' The serial number follows the last "+", less the interface letter. Mono's registry
            ' keeps key names in lower case, hence ToUpper.
            spd.Serial = dev.Substring(dev.LastIndexOf("+"c) + 1)
            spd.Serial = spd.Serial.Substring(0, spd.Serial.Length - 1).ToUpper
            spd.SP = New SerialPort(spd.PortName)
            ' Under Mono ReadExisting waits for data (on Windows it returns at once), so a device
            ' that does not answer makes FindDevice throw at this timeout rather than hang.
            spd.SP.ReadTimeout = 500
            Try
                spd.SP.Open()
                found = FindDevice(spd)
            Catch ex As Exception
                ' FindDevice's own exits set SpEventsOk back; an exception skips them.
                SpEventsOk = True
                found = False
            End Try
            If Not found Then
                spd.SP.Dispose()
                Continue For
            End If

            AddHandler spd.SP.DataReceived, AddressOf sp_DataReceived
            USBSerialPorts.Add(spd, spd.PortName)
            PutOnChannel(spd)
        Next
    End Sub

    ''' <summary>
    ''' The device goes on the channel with its serial number, else on the first channel without
    ''' one, which then takes it (as Configure_TCC places a unit). The channel shows the device and
    ''' becomes active.
    ''' </summary>
    Private Sub PutOnChannel(ByVal spd As SerialPortData)
        Dim i As Integer = ChannelOf(spd.Serial)
        If i < 0 Then i = ChannelOf("")
        If i < 0 Then Exit Sub

        TD(i).Serial = spd.Serial
        tcc(i).Serial = spd.Serial
        tcc(i).UnitID = spd.UnitName
        tcc(i).UnitSensor = spd.UnitSensor
        tcc(i).ShowAmbient = spd.ShowAmbient
        tcc(i).ShowDecimalPoint = spd.ShowDecimalPoint
        tcc(i).ShowDewpoint = spd.ShowDewPoint
        tcc(i).DPlaces = CInt(spd.UnitDPlaces)
        ' A channel set up for another kind of unit, such as °F for a humidity probe, takes the
        ' device's own.
        If UnitFamily(Units.LookupByDisplayName(tcc(i).ProcUnits)) <> UnitFamily(BaseUnits(spd)) Then
            TD(i).ProcUnits = BaseUnits(spd).ToString
            tcc(i).ProcUnits = TD(i).ProcUnits
        End If
        tcc(i).Active = True
    End Sub

    Private Function ChannelOf(ByVal serial As String) As Integer
        For i As Integer = 0 To 11
            If TD(i).Serial = serial Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The units of a device's process reading. Base "F" is °F, which Units.LookupLoose("F") does
    ''' not find; the others ("%RH", "psi" ...) are looked up loosely.
    ''' </summary>
    Private Function BaseUnits(ByVal spd As SerialPortData) As Units
        If spd.UnitBaseUnits = "F" Then Return Units.Fahrenheit
        Return Units.LookupLoose(spd.UnitBaseUnits)
    End Function

    ''' <summary>
    ''' 0 no unit, 1 temperature, 2 humidity, 3 pressure: units of one family convert to each other.
    ''' </summary>
    Private Function UnitFamily(ByVal u As Units) As Integer
        If u Is Units.None Then Return 0
        If u Is Units.Fahrenheit OrElse u Is Units.Celsius Then Return 1
        If u Is Units.Humidity Then Return 2
        Return 3
    End Function

    ''' <summary>
    ''' Watches for USB devices plugged in (cWatcher) and out (dWatcher).
    ''' </summary>
    Private Sub Start_USB_Watcher()
        Const query As String = "SELECT * FROM {0} WITHIN 2 WHERE TargetInstance ISA 'Win32_USBControllerDevice'"
        cWatcher = New ManagementEventWatcher(String.Format(query, "__InstanceCreationEvent"))
        dWatcher = New ManagementEventWatcher(String.Format(query, "__InstanceDeletionEvent"))
        cWatcher.Start()
        dWatcher.Start()
    End Sub

    ''' <summary>
    ''' Raised on a WMI thread, so the rescan is queued to the UI thread. USBInsertEvent also asks a
    ''' rescan under way to run once more.
    ''' </summary>
    Private Sub Watcher_EventArrived(ByVal sender As Object, ByVal e As EventArrivedEventArgs) Handles cWatcher.EventArrived, dWatcher.EventArrived
        USBInsertEvent = True
        Try
            Me.BeginInvoke(New MethodInvoker(AddressOf USBRescan))
        Catch ex As Exception
            ' The form is closing.
        End Try
    End Sub

    ''' <summary>
    ''' Drops the devices whose port has gone and makes their channels inactive, adds the new ones,
    ''' and restarts the poll timer, which stops itself while USBThreadOpen is set.
    ''' </summary>
    Private Sub USBRescan()
        If USBThreadOpen Then Exit Sub
        USBThreadOpen = True
        Do While USBInsertEvent
            USBInsertEvent = False
            Dim present() As String = SerialPort.GetPortNames()
            Dim gone As New List(Of SerialPortData)
            For Each spd As SerialPortData In USBSerialPorts
                If Array.IndexOf(present, spd.PortName) < 0 Then gone.Add(spd)
            Next
            For Each spd As SerialPortData In gone
                USBSerialPorts.Remove(spd.PortName)
                Try
                    spd.SP.Dispose()
                Catch ex As Exception
                End Try
                Dim i As Integer = ChannelOf(spd.Serial)
                If i >= 0 Then tcc(i).Active = False
            Next
            GetUSBSerialPorts()
        Loop
        USBThreadOpen = False
        tmrXmit.Start()
    End Sub

    ''' <summary>
    ''' Shows a device's reply to "PA" or "F" on its channel: the process reading, and the ambient
    ''' one (°F) after it, converted from the device's units to the channel's, plus the channel's
    ''' calibration offsets (kept in Offset.Units, as dlgConfigure sets them), rounded to the
    ''' device's decimals. Alarms are compared in Alarm.Units.
    ''' </summary>
    Private Sub get_serial_data(ByVal portName As String)
        If Not USBSerialPorts.Contains(portName) Then Exit Sub
        Dim spd As SerialPortData = CType(USBSerialPorts(portName), SerialPortData)
        Dim i As Integer = ChannelOf(spd.Serial)
        ' Replies may have piled up: the last complete one counts.
        Dim replies() As String = get_sp_response(spd, 250, ">").Split(">"c)
        Dim values As New List(Of Decimal)
        Dim v As Decimal
        Dim dp As Integer = CInt(spd.UnitDPlaces)

        If i < 0 OrElse replies.Length < 2 Then Exit Sub
        For Each s As String In replies(replies.Length - 2).Split(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If Decimal.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then values.Add(v)
        Next
        If values.Count = 0 Then Exit Sub

        v = CDec(BaseUnits(spd).ConvertTo(values(0), Units.LookupByDisplayName(tcc(i).ProcUnits)))
        tcc(i).DPlaces = dp
        tcc(i).ProcessValue = Math.Round(v + OffsetIn(TD(i).Offset.ProcValue, TD(i).Offset.Units, tcc(i).ProcUnits), dp)
        v = CDec(Units.LookupByDisplayName(tcc(i).ProcUnits).ConvertTo(tcc(i).ProcessValue, Units.LookupByDisplayName(TD(i).Alarm.Units)))
        tcc(i).BlinkProc = GetBlinkState(v, TD(i))
        If values.Count > 1 Then
            v = CDec(Units.Fahrenheit.ConvertTo(values(1), Units.LookupByDisplayName(tcc(i).AmbUnits)))
            tcc(i).AmbValue = Math.Round(v + OffsetIn(TD(i).Offset.AmbValue, TD(i).Offset.Units, tcc(i).AmbUnits), dp)
            tcc(i).BlinkAmb = GetABlinkState(tcc(i).AmbValue, i)
        End If
        tcc(i).Active = True
    End Sub

    ''' <summary>
    ''' True when the reading, in the alarm's units, is at or beyond an enabled alarm limit.
    ''' </summary>
    Private Function GetBlinkState(ByVal value As Decimal, ByVal data As TcData) As Boolean
        Return (data.Alarm.Hi.Enable AndAlso value >= data.Alarm.Hi.Value) OrElse _
               (data.Alarm.Lo.Enable AndAlso value <= data.Alarm.Lo.Value)
    End Function

    ''' <summary>
    ''' True when an ambient reading, in the channel's ambient units, is outside the device's
    ''' operating range. Without a channel it is the one being configured (EditChannel).
    ''' </summary>
    Private Function GetABlinkState(ByVal value As Decimal, Optional ByVal channel As Integer = -1) As Boolean
        If channel < 0 Then channel = EditChannel
        Dim f As Double = Units.LookupByDisplayName(tcc(channel).AmbUnits).ConvertTo(value, Units.Fahrenheit)
        Return f < AmbMinF OrElse f > AmbMaxF
    End Function

End Class
