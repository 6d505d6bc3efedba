''' <summary>
''' One channel readout of the main window: the description on top, a dark display with the big
''' process value and its units, the small ambient and dew point lines, and under it the serial
''' number, the model, the sensor type and the thermocouple colour of that type.
''' </summary>
Public Class ZENTATOR_Control

    ' Readings, always held in the current ProcUnits / AmbUnits.
    Private _ProcessValue As Decimal
    Private _AmbValue As Decimal
    ' False until a reading arrives, so an empty channel shows dashes rather than 0.
    Private _HasProc As Boolean
    Private _HasAmb As Boolean

    Private _ProcUnits As String = ""
    Private _AmbUnits As String = ""
    Private _LogProcUnits As String = ""
    Private _LogAmbUnits As String = ""

    Private _Serial As String = ""
    Private _Description As String = ""
    Private _UnitID As String = ""
    Private _UnitSensor As String = ""

    Private _ShowAmbient As Boolean
    Private _ShowDecimalPoint As Boolean = True
    Private _ShowDewpoint As Boolean
    Private _DPlaces As Integer = 1
    Private _Active As Boolean
    Private _BlinkProc As Boolean
    Private _BlinkAmb As Boolean
    ' True while a blinking value is lit. tmrBlink flips it every 500 ms.
    Private _BlinkOn As Boolean = True
    Private _ColorCode As Integer

    ' Lit digits, the colour of an alarm, and dimmed digits of a channel without a device.
    Private Shared ReadOnly LitColor As Color = Color.Lime
    Private Shared ReadOnly AlarmColor As Color = Color.Red
    Private Shared ReadOnly DimColor As Color = Color.DimGray

    ''' <summary>
    ''' The units a user may switch between on the control: temperature, the ten pressure units,
    ''' and relative humidity on its own. Units outside these families offer no choice.
    ''' </summary>
    Private Shared ReadOnly UnitFamilies()() As Units = { _
        New Units() {Units.Fahrenheit, Units.Celsius}, _
        New Units() {Units.PSI, Units.inH2O, Units.inHg, Units.hPa, Units.bar, _
                     Units.mb, Units.torr, Units.ftH2O, Units.mmHg, Units.kPa}, _
        New Units() {Units.Humidity}}

    ''' <summary>
    ''' Overall (jacket and connector) colour of each thermocouple type, one row per letter of
    ''' TCTypes and one column per ColorCode: 0 ANSI MC96.1, 1 IEC 60584-3, 2 JIS C1610-1981.
    ''' Color.Empty where the standard gives the type no colour (JIS has none for type N).
    ''' </summary>
    Private Const TCTypes As String = "JKTENRSB"
    Private Shared ReadOnly TCColors(,) As Color = { _
        {Color.Black, Color.Black, Color.Yellow}, _
        {Color.Yellow, Color.Green, Color.Blue}, _
        {Color.Blue, Color.SaddleBrown, Color.SaddleBrown}, _
        {Color.Purple, Color.DarkViolet, Color.Purple}, _
        {Color.Orange, Color.HotPink, Color.Empty}, _
        {Color.Green, Color.Orange, Color.Black}, _
        {Color.Green, Color.Orange, Color.Black}, _
        {Color.Gray, Color.Gray, Color.Gray}}

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Reset()
    End Sub

#Region "Properties"

    Public Property Serial() As String
        Get
            Return _Serial
        End Get
        Set(ByVal value As String)
            _Serial = value
            RefreshDisplay()
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
            RefreshDisplay()
        End Set
    End Property

    ' The model name the device reports (ENQ).
    Public Property UnitID() As String
        Get
            Return _UnitID
        End Get
        Set(ByVal value As String)
            _UnitID = value
            RefreshDisplay()
        End Set
    End Property

    ' Thermocouple letter J, K, T, E, N, R, S, B..., or X pressure, L load, I infrared.
    Public Property UnitSensor() As String
        Get
            Return _UnitSensor
        End Get
        Set(ByVal value As String)
            _UnitSensor = value
            RefreshDisplay()
        End Set
    End Property

    Public Property ProcessValue() As Decimal
        Get
            Return _ProcessValue
        End Get
        Set(ByVal value As Decimal)
            _ProcessValue = value
            _HasProc = True
            RefreshDisplay()
        End Set
    End Property

    Public Property AmbValue() As Decimal
        Get
            Return _AmbValue
        End Get
        Set(ByVal value As Decimal)
            _AmbValue = value
            _HasAmb = True
            RefreshDisplay()
        End Set
    End Property

    ' Set from code the units only change their name: the readings are not converted. The user's
    ' choice on the units labels converts them (UnitsMenuItem_Click).
    Public Property ProcUnits() As String
        Get
            Return _ProcUnits
        End Get
        Set(ByVal value As String)
            _ProcUnits = value
            BuildUnitsMenu(cmsProcUnits, _ProcUnits)
            RefreshDisplay()
        End Set
    End Property

    Public Property AmbUnits() As String
        Get
            Return _AmbUnits
        End Get
        Set(ByVal value As String)
            _AmbUnits = value
            BuildUnitsMenu(cmsAmbUnits, _AmbUnits)
            RefreshDisplay()
        End Set
    End Property

    Public Property ShowAmbient() As Boolean
        Get
            Return _ShowAmbient
        End Get
        Set(ByVal value As Boolean)
            _ShowAmbient = value
            RefreshDisplay()
        End Set
    End Property

    Public Property ShowDecimalPoint() As Boolean
        Get
            Return _ShowDecimalPoint
        End Get
        Set(ByVal value As Boolean)
            _ShowDecimalPoint = value
            RefreshDisplay()
        End Set
    End Property

    Public Property ShowDewpoint() As Boolean
        Get
            Return _ShowDewpoint
        End Get
        Set(ByVal value As Boolean)
            _ShowDewpoint = value
            RefreshDisplay()
        End Set
    End Property

    ' Rule: DPlaces is the device's count of decimals (1 until set), but 0 while
    ' ShowDecimalPoint is False, so the readout and the logged column show the same digits.
    Public Property DPlaces() As Integer
        Get
            If Not _ShowDecimalPoint Then Return 0
            Return _DPlaces
        End Get
        Set(ByVal value As Integer)
            _DPlaces = value
            RefreshDisplay()
        End Set
    End Property

    ' True while the channel's device delivers readings; an inactive channel shows dimmed digits.
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
            UpdateColors()
        End Set
    End Property

    Public Property BlinkProc() As Boolean
        Get
            Return _BlinkProc
        End Get
        Set(ByVal value As Boolean)
            _BlinkProc = value
            UpdateBlinkTimer()
        End Set
    End Property

    Public Property BlinkAmb() As Boolean
        Get
            Return _BlinkAmb
        End Get
        Set(ByVal value As Boolean)
            _BlinkAmb = value
            UpdateBlinkTimer()
        End Set
    End Property

    ' 0 ANSI, 1 IEC, anything else JAPAN, as frmMain's Channels menu reads it.
    Public Property ColorCode() As Integer
        Get
            Return _ColorCode
        End Get
        Set(ByVal value As Integer)
            _ColorCode = value
            RefreshDisplay()
        End Set
    End Property

    ' The latest readings in the units saved by SaveLoggingUnits, whatever the display shows now
    ' (unconverted before any save or across families).
    Public ReadOnly Property LoggingProcessValue() As Double
        Get
            Return Units.LookupByDisplayName(_ProcUnits).ConvertTo(CDbl(_ProcessValue), _
                                                                   Units.LookupByDisplayName(_LogProcUnits))
        End Get
    End Property

    Public ReadOnly Property LoggingAmbientValue() As Double
        Get
            Return Units.LookupByDisplayName(_AmbUnits).ConvertTo(CDbl(_AmbValue), _
                                                                  Units.LookupByDisplayName(_LogAmbUnits))
        End Get
    End Property

#End Region

#Region "Methods"

    ' Back to a channel without a unit: no readings, inactive, not blinking, no model or sensor.
    ' Serial, Description, units and colour code stay: frmMain sets them around this call.
    Public Sub Reset()
        _ProcessValue = 0
        _AmbValue = 0
        _HasProc = False
        _HasAmb = False
        _Active = False
        _BlinkProc = False
        _BlinkAmb = False
        _UnitID = ""
        _UnitSensor = ""
        _ShowAmbient = False
        _ShowDewpoint = False
        _ShowDecimalPoint = True
        _DPlaces = 1
        UpdateBlinkTimer()
        RefreshDisplay()
    End Sub

    ' At the start of a data log: its columns are named after these units.
    Public Sub SaveLoggingUnits()
        _LogProcUnits = _ProcUnits
        _LogAmbUnits = _AmbUnits
    End Sub

#End Region

#Region "Display"

    ' Writes every text of the control from the fields, then the colours.
    Private Sub RefreshDisplay()
        lblDescription.Text = _Description
        lblSerial.Text = "S/N: " & _Serial
        lblUnitID.Text = "Model: " & _UnitID
        lblSensor.Text = "Sensor: " & SensorName(_UnitSensor)

        If _HasProc Then
            lblProcess.Text = _ProcessValue.ToString("F" & DPlaces.ToString)
        Else
            lblProcess.Text = "----"
        End If
        lblProcUnits.Text = _ProcUnits

        ' Ambient and dew point always show one decimal, as the data log writes the ambient.
        lblAmbient.Visible = _ShowAmbient
        lblAmbUnits.Visible = _ShowAmbient
        lblAmbient.Text = "Amb " & If(_HasAmb, _AmbValue.ToString("F1"), "----")
        lblAmbUnits.Text = _AmbUnits

        lblDewpoint.Visible = _ShowDewpoint
        lblDewUnits.Visible = _ShowDewpoint
        Dim dewpoint As Double = Double.NaN
        If _HasProc AndAlso _HasAmb AndAlso Units.LookupByDisplayName(_ProcUnits) Is Units.Humidity Then
            Dim ambUnit As Units = Units.LookupByDisplayName(_AmbUnits)
            dewpoint = DewPointCelsius(CDbl(_ProcessValue), ambUnit.ConvertTo(CDbl(_AmbValue), Units.Celsius))
            dewpoint = Units.Celsius.ConvertTo(dewpoint, ambUnit)
        End If
        lblDewpoint.Text = "Dew Pt " & If(Double.IsNaN(dewpoint), "----", dewpoint.ToString("F1"))
        lblDewUnits.Text = _AmbUnits

        ' The type letter on its colour; other sensors leave the strip in the control's colour.
        Dim tcColor As Color = ThermocoupleColor(_UnitSensor, _ColorCode)
        lblTCColor.BackColor = tcColor
        If TCTypes.Contains(_UnitSensor) AndAlso _UnitSensor.Length = 1 Then
            lblTCColor.Text = _UnitSensor
        Else
            lblTCColor.Text = ""
        End If

        UpdateColors()
    End Sub

    ' An alarm blinks its value in red; otherwise values are lit while the device is active.
    Private Sub UpdateColors()
        Dim normal As Color = If(_Active, LitColor, DimColor)
        Dim blinking As Color = If(_BlinkOn, AlarmColor, pnlDisplay.BackColor)

        lblProcess.ForeColor = If(_BlinkProc, blinking, normal)
        lblAmbient.ForeColor = If(_BlinkAmb, blinking, normal)
        lblDewpoint.ForeColor = normal
        Dim unitsColor As Color = If(_Active, Color.White, DimColor)
        lblProcUnits.ForeColor = unitsColor
        lblAmbUnits.ForeColor = unitsColor
        lblDewUnits.ForeColor = unitsColor
    End Sub

    Private Sub UpdateBlinkTimer()
        tmrBlink.Enabled = _BlinkProc Or _BlinkAmb
        If Not tmrBlink.Enabled Then _BlinkOn = True
        UpdateColors()
    End Sub

    Private Sub tmrBlink_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrBlink.Tick
        _BlinkOn = Not _BlinkOn
        UpdateColors()
    End Sub

    Private Shared Function SensorName(ByVal sensor As String) As String
        Select Case sensor
            Case ""
                Return ""
            Case "X"
                Return "Pressure"
            Case "L"
                Return "Load"
            Case "I"
                Return "Infrared"
            Case Else
                Return "Type " & sensor
        End Select
    End Function

    ' Color.Empty for other sensors: the label then takes its parent's colour.
    Private Shared Function ThermocoupleColor(ByVal sensor As String, ByVal code As Integer) As Color
        If sensor.Length <> 1 OrElse Not TCTypes.Contains(sensor) Then Return Color.Empty
        Dim column As Integer = If(code = 0 Or code = 1, code, 2)
        Return TCColors(TCTypes.IndexOf(sensor), column)
    End Function

    ''' <summary>
    ''' Magnus formula with b = 17.62 and c = 243.12 °C: gamma = ln(RH / 100) + b * T / (c + T),
    ''' and the dew point is c * gamma / (b - gamma). Example: 50 %RH at 25 °C gives 13.9 °C.
    ''' No humidity (0 or less) has no dew point: NaN. Over 100 %RH counts as 100.
    ''' </summary>
    Private Shared Function DewPointCelsius(ByVal rh As Double, ByVal tempC As Double) As Double
        Const b As Double = 17.62
        Const c As Double = 243.12
        If rh <= 0 Then Return Double.NaN
        Dim gamma As Double = Math.Log(Math.Min(rh, 100.0) / 100.0) + b * tempC / (c + tempC)
        Return c * gamma / (b - gamma)
    End Function

#End Region

#Region "Units choice"

    ' Fills a units menu with the family of the current units, the current one checked. Within
    ' the same family only the check moves.
    Private Sub BuildUnitsMenu(ByVal menu As ContextMenuStrip, ByVal current As String)
        Dim currentUnits As Units = Units.LookupByDisplayName(current)
        Dim family As Units() = New Units() {}
        For Each f As Units() In UnitFamilies
            If Array.IndexOf(f, currentUnits) >= 0 Then family = f
        Next

        If menu.Items.Count = 0 OrElse Array.IndexOf(family, menu.Items(0).Tag) < 0 Then
            menu.Items.Clear()
            For Each u As Units In family
                Dim item As New ToolStripMenuItem(u.ToString)
                item.Tag = u
                AddHandler item.Click, AddressOf UnitsMenuItem_Click
                menu.Items.Add(item)
            Next
        End If

        For Each item As ToolStripMenuItem In menu.Items
            item.Checked = item.Tag Is currentUnits
        Next
    End Sub

    ' The user's choice converts the shown reading, so ProcessValue / AmbValue stay in the
    ' current units. Example: 212 °F becomes 100 °C.
    Private Sub UnitsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim toUnits As Units = CType(item.Tag, Units)

        If item.Owner Is cmsProcUnits Then
            _ProcessValue = CDec(Units.LookupByDisplayName(_ProcUnits).ConvertTo(CDbl(_ProcessValue), toUnits))
            ProcUnits = toUnits.ToString
        Else
            _AmbValue = CDec(Units.LookupByDisplayName(_AmbUnits).ConvertTo(CDbl(_AmbValue), toUnits))
            AmbUnits = toUnits.ToString
        End If
    End Sub

#End Region

End Class
