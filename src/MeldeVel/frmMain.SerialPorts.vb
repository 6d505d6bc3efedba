' Finds and polls the USB measurement units attached to serial ports, from the main form.
' FindDevice probes a port by sending a space and then "ENQ", first at the port's current baud
' rate, then at 38400, and last by writing "3" at 38400 and switching to 115200. When a reply
' contains "USB", it parses the identification lines and fills the SerialPortData capabilities for
' that unit ID. get_sp_response is the blocking read loop behind both the probe and
' get_unit_param, and it ends through tmrRsp_Tick. tmrXmit_Tick sends periodic reading requests,
' and sp_DataReceived hands incoming data to get_serial_data; both are gated by the shared
' SpEventsOk flag.
Imports System.IO.Ports
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32
Imports System.Management
Imports System.Globalization
Imports Nevron.Chart.WinForm
Imports Nevron.Chart

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a reply containing "USB" also holds more than one line, filling spd
    ''' from those lines and the follow-up parameter queries. On a False result, spd.SP.BaudRate may
    ''' be left at 38400 or 115200 rather than its starting value.
    ''' </summary>
    Private Function FindDevice(ByRef spd As SerialPortData) As Boolean
        Dim rsp As String = Nothing
        Dim ary() As String

        ' Clearing SpEventsOk makes sp_DataReceived skip get_serial_data and makes tmrXmit_Tick
        ' send nothing, so probe replies stay in the buffer for get_sp_response. Both return paths
        ' set the flag back to True, but tmrXmit is left disabled here.
        SpEventsOk = False
        Application.DoEvents()
        tmrXmit.Enabled = False
        Application.DoEvents()

        ' Stale bytes left from earlier traffic would otherwise be read as part of the probe
        ' reply.
        spd.SP.DiscardInBuffer()
        spd.SP.DiscardOutBuffer()
        Application.DoEvents()

        ' The reply to the bare space is overwritten at once, so only the "ENQ" reply is examined.
        ' Each wait ends at the first ">" or after 500 ms.
        spd.SP.Write(" " & vbCr)
        rsp = get_sp_response(spd, 500, ">").Trim
        spd.SP.Write("ENQ" & vbCr)
        rsp = get_sp_response(spd, 500, ">").Trim

        ' The second attempt repeats the same space-then-ENQ sequence at 38400 baud.
        If rsp.Contains("USB") = False Then
            spd.SP.BaudRate = 38400
            spd.SP.Write(" " & vbCr)
            rsp = get_sp_response(spd, 500, ">").Trim
            spd.SP.Write("ENQ" & vbCr)
            rsp = get_sp_response(spd, 500, ">").Trim
        End If

        ' The third attempt writes "3" at 38400, then switches the port to 115200 and waits a
        ' second before sending a space. It then looks for "@" in the reply.
        If rsp.Contains("USB") = False Then
            spd.SP.BaudRate = 38400
            spd.SP.Write("3")
            spd.SP.BaudRate = 115200

            System.Threading.Thread.Sleep(1000)
            spd.SP.Write(" " & vbCr)
            rsp = get_sp_response(spd, 500, ">").Trim
            ' If "@" is missing, the code waits longer and reads again, 1.5 s and then 2.5 s.
            ' ReadExisting drops whatever is left after each retry, so the following ENQ reply
            ' starts clean.
            If rsp.Contains("@") = False Then
                System.Threading.Thread.Sleep(1500)
                rsp = get_sp_response(spd, 500, ">").Trim
                spd.SP.ReadExisting()
            End If

            If rsp.Contains("@") = False Then
                System.Threading.Thread.Sleep(2500)
                rsp = get_sp_response(spd, 500, ">").Trim
                spd.SP.ReadExisting()
            End If

            spd.SP.Write("ENQ" & vbCr)
            rsp = get_sp_response(spd, 500, ">").Trim
        End If

        Application.DoEvents()

        ' After all three attempts, a reply without "USB" means no unit was found. spd keeps its
        ' earlier field values.
        If rsp.Contains("USB") = False Then
            SpEventsOk = True
            Return False
        End If

        ' Normalising CRLF to CR and trimming any trailing run of CR and ">" gives one array entry
        ' per line. For example, "A" CRLF "B" CRLF "C" CRLF ">" becomes "A" CR "B" CR "C", which
        ' splits into three entries.
        rsp = rsp.Replace(vbCrLf, vbCr)
        rsp = rsp.TrimEnd(ControlChars.Cr, ">"c)

        ' A single-line reply that contains "USB" is not parsed, and FindDevice returns False.
        If rsp.Contains(ControlChars.Cr) Then
            ary = rsp.Split(ControlChars.Cr)
            ' ary(2), when present, is only a default for UnitBaseUnits; most cases below
            ' overwrite it.
            spd.UnitID = ary(0)
            If ary.Length > 2 Then
                spd.UnitBaseUnits = ary(2)
            Else
                spd.UnitBaseUnits = ""
            End If

            ' An ID not listed here keeps only UnitID and the default UnitBaseUnits, and every
            ' other capability field keeps its previous value. FindDevice still returns True.
            Select Case spd.UnitID
                Case "RHUSB1", "RHUSB2"
                    spd.AllowIFilter = False
                    spd.AllowMFilter = False
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = True
                    spd.UnitName = "RH-USB"
                    spd.UnitFirmware = ary(1)
                    ' Firmware is compared as text, which orders equal-length digit strings the
                    ' same way as numbers. For example, "090615" >= "081216" because "9" is
                    ' greater than "8" at the second character.
                    spd.ShowAmbient = spd.UnitFirmware >= "081216"
                    spd.UnitDPlaces = 1
                    spd.UnitBaseUnits = "%RH"
                    ' Each get_unit_param call is a separate command-and-reply exchange that waits
                    ' up to one second. It returns "" when the reply has no "=".
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")

                Case "USBTCK1"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "TJ-USB-K1"
                    ' The TJ-USB IDs take their firmware from the third line, while the other
                    ' cases use the second.
                    spd.UnitFirmware = ary(2)
                    spd.ShowAmbient = spd.UnitFirmware >= "090615"
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    spd.UnitDPlaces = 1
                    spd.UnitBaseUnits = "F"

                Case "USBTCK2"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = False
                    spd.ShowDewPoint = False
                    spd.UnitName = "TJ-USB-K2"
                    spd.UnitFirmware = ary(2)
                    spd.ShowAmbient = spd.UnitFirmware >= "090615"
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    spd.UnitDPlaces = 0
                    spd.UnitBaseUnits = "F"

                Case "UTCUSB1"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = True
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "UTC-USB"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = True
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    spd.UnitDPlaces = 1
                    spd.UnitBaseUnits = "F"

                Case "UTCUSB2"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = True
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = False
                    spd.ShowDewPoint = False
                    spd.UnitName = "UTC-USB"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = True
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    spd.UnitDPlaces = 0
                    spd.UnitBaseUnits = "F"

                Case "URTDUSB1"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "URTD-USB"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    spd.UnitDPlaces = 1
                    spd.UnitBaseUnits = "F"

                Case "URTDUSB2"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = True
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = False
                    spd.ShowDewPoint = False
                    spd.UnitName = "URTD-USB"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    spd.UnitDPlaces = 0
                    spd.UnitBaseUnits = "F"

                Case "USBPX1"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "PX409-USB"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.UnitDPlaces = get_unit_param(spd, "DPLACES")
                    spd.UnitBaseUnits = get_unit_param(spd, "UNITS")
                    ' Every "." in the range text becomes the current culture's decimal separator.
                    ' For example, "0.5" becomes "0,5" under a comma culture.
                    spd.UnitRange = get_unit_param(spd, "RANGE").Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                    ' Firmware older than "100414" is given sensor "X" without a TCTYPE query.
                    If spd.UnitFirmware < "100414" Then
                        spd.UnitSensor = "X"
                    Else
                        spd.UnitSensor = get_unit_param(spd, "TCTYPE")
                    End If

                Case "USBPX2"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    ' AllowBFilter is set only in the cases that query "AVG". Other IDs leave its
                    ' previous value untouched.
                    spd.AllowBFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "PX409-USBH"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.BFilterValue = get_unit_param(spd, "AVG")
                    ' This "2" is replaced below by the digit count taken from a live reading.
                    spd.UnitDPlaces = "2"
                    Dim sep As Char() = {" "}
                    ' The third line is split into at most four space-separated parts, and
                    ' everything after the third space becomes the units. For "a b c psi g",
                    ' values(3) is "psi g". A line with fewer than three spaces has no values(3).
                    Dim values As String() = ary(2).Split(sep, 4)
                    spd.UnitBaseUnits = values(3)
                    ' The reply to "P" is one reading, and the decimal places in its first token
                    ' set UnitDPlaces.
                    spd.SP.Write("P" & vbCr)
                    Dim rstr = get_sp_response(spd, 1000, ">").Trim
                    Dim result As String() = rstr.Split(sep, 2)
                    ' Counts digits after the last "." in the first token. For "12.345 psi", the
                    ' length is 6 and the index of "." is 2, so 6 - 2 - 1 = 3. A whole number has
                    ' none.
                    Dim endLen As Integer = If(result(0).Contains("."), result(0).Length - result(0).LastIndexOf("."c) - 1, 0)
                    spd.UnitDPlaces = endLen.ToString
                    ' UnitRange holds the whole third line, not just one token of it.
                    spd.UnitRange = ary(2).Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                    If spd.UnitFirmware < "100414" Then
                        spd.UnitSensor = "X"
                    End If
                    ' A "lb" unit reported under this ID is relabelled as a load-cell model with
                    ' sensor "L".
                    If spd.UnitBaseUnits = "lb" Then
                        spd.UnitSensor = "L"
                        spd.UnitName = "LC411-USBH"
                    End If

                Case "USBPX3"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowBFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "PX51-USBH"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.BFilterValue = get_unit_param(spd, "AVG")
                    spd.UnitDPlaces = "2"
                    Dim sep As Char() = {" "}
                    Dim values As String() = ary(2).Split(sep, 4)
                    spd.UnitBaseUnits = values(3)
                    spd.SP.Write("P" & vbCr)
                    Dim rstr = get_sp_response(spd, 1000, ">").Trim
                    Dim result As String() = rstr.Split(sep, 2)
                    ' This is the same digit count as in USBPX2. A reading of "7" gives 0.
                    Dim endLen As Integer = If(result(0).Contains("."), result(0).Length - result(0).LastIndexOf("."c) - 1, 0)
                    spd.UnitDPlaces = endLen.ToString
                    spd.UnitRange = ary(2).Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                    If spd.UnitFirmware < "100414" Then
                        spd.UnitSensor = "X"
                    End If

                Case "USBLC1"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowBFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "LC411-USBH"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.BFilterValue = get_unit_param(spd, "AVG")
                    spd.UnitDPlaces = "2"
                    Dim sep As Char() = {" "}
                    Dim values As String() = ary(2).Split(sep, 4)
                    spd.UnitBaseUnits = values(3)
                    spd.SP.Write("P" & vbCr)
                    Dim rstr = get_sp_response(spd, 1000, ">").Trim
                    Dim result As String() = rstr.Split(sep, 2)
                    Dim endLen As Integer = If(result(0).Contains("."), result(0).Length - result(0).LastIndexOf("."c) - 1, 0)
                    spd.UnitDPlaces = endLen.ToString
                    spd.UnitRange = ary(2).Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                    ' USBLC1 always gets sensor "L", whatever its firmware.
                    spd.UnitSensor = "L"

                Case "USBIN1"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowBFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "USBH Inline Load"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.BFilterValue = get_unit_param(spd, "AVG")
                    spd.UnitDPlaces = "2"
                    Dim sep As Char() = {" "}
                    Dim values As String() = ary(2).Split(sep, 4)
                    spd.UnitBaseUnits = values(3)
                    spd.SP.Write("P" & vbCr)
                    Dim rstr = get_sp_response(spd, 1000, ">").Trim
                    Dim result As String() = rstr.Split(sep, 2)
                    Dim endLen As Integer = If(result(0).Contains("."), result(0).Length - result(0).LastIndexOf("."c) - 1, 0)
                    spd.UnitDPlaces = endLen.ToString
                    spd.UnitRange = ary(2).Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)

                    ' Firmware older than "100414" gets sensor "L". A "psi" unit then gets "X" and
                    ' the pressure name whatever its firmware, so the units test takes precedence.
                    If spd.UnitFirmware < "100414" Then
                        spd.UnitSensor = "L"
                    End If
                    If spd.UnitBaseUnits.StartsWith("psi", StringComparison.OrdinalIgnoreCase) Then
                        spd.UnitSensor = "X"
                        spd.UnitName = "USBH Inline Pressure"
                    End If

                Case "USBIN2"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowBFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = False
                    spd.ShowDecimalPoint = True
                    spd.ShowDewPoint = False
                    spd.UnitName = "USBH Inline Pressure"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    spd.BFilterValue = get_unit_param(spd, "AVG")
                    spd.UnitDPlaces = "2"
                    Dim sep As Char() = {" "}
                    Dim values As String() = ary(2).Split(sep, 4)
                    spd.UnitBaseUnits = values(3)
                    spd.SP.Write("P" & vbCr)
                    Dim rstr = get_sp_response(spd, 1000, ">").Trim
                    Dim result As String() = rstr.Split(sep, 2)
                    Dim endLen As Integer = If(result(0).Contains("."), result(0).Length - result(0).LastIndexOf("."c) - 1, 0)
                    spd.UnitDPlaces = endLen.ToString
                    spd.UnitRange = ary(2).Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                    ' USBIN2 never queries TCTYPE, so for firmware "100414" or newer UnitSensor
                    ' keeps its previous value.
                    If spd.UnitFirmware < "100414" Then
                        spd.UnitSensor = "X"
                    End If

                Case "IRUSB2"
                    spd.AllowIFilter = True
                    spd.AllowMFilter = True
                    spd.AllowRtdChange = False
                    spd.AllowTcChange = False
                    spd.AllowEmissivity = True
                    spd.ShowDecimalPoint = False
                    spd.ShowDewPoint = False
                    spd.UnitName = "IR-USB"
                    spd.UnitFirmware = ary(1)
                    spd.ShowAmbient = False
                    spd.IFilterValue = get_unit_param(spd, "IFILTER")
                    spd.MFilterValue = get_unit_param(spd, "MFILTER")
                    ' Emissivity comes back as text from "E", with the decimal point localised
                    ' like the ranges.
                    spd.Emissivity = get_unit_param(spd, "E").Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                    spd.UnitDPlaces = 0
                    spd.UnitBaseUnits = "F"
                    ' IR-USB gets a fixed range string and sensor "I" without querying the unit.
                    spd.UnitRange = "-18 to 538°C (0 to 1000°F)"
                    spd.UnitSensor = "I"
            End Select

            ' Assigning to the function name sets the value returned when the function falls
            ' through to its end.
            FindDevice = True

        Else
            FindDevice = False
        End If

        SpEventsOk = True

    End Function

   
    ''' <summary>
    ''' Returns the text between the first "=" and the first "&gt;" after it, trimmed, or to the
    ''' end of the reply when no prompt follows. Returns "" if the reply has no "=".
    ''' </summary>
    Private Function get_unit_param(ByVal spd As SerialPortData, ByVal Param As String) As String

        spd.SP.Write(Param & vbCr)
        Dim rsp As String = get_sp_response(spd, 1000, ">").Trim
        If rsp.Contains("=") = False Then Return ""

        Dim sIndex As Integer = rsp.IndexOf("=") + 1
        ' eIndex is a length, not a position. For a reply "X=12.5>", sIndex is 2 and ">" is at 6,
        ' giving length 4 and "12.5". With no ">", IndexOf returns -1, the length goes negative,
        ' and the next line takes the rest of the reply.
        Dim eIndex As Integer = rsp.IndexOf(">", sIndex) - sIndex
        If eIndex < 0 Then eIndex = rsp.Length - sIndex
        Return rsp.Substring(sIndex, eIndex).Trim

    End Function

    ''' <summary>
    ''' Accumulates everything the port delivers until Token appears or wait milliseconds pass, and
    ''' returns what it gathered, which may be partial or "". TimeOut is set only by tmrRsp_Tick, a
    ''' timer Tick that runs only while messages are pumped. The DoEvents in the loop is therefore
    ''' what lets the wait end, and it also lets other form events run inside this call.
    ''' </summary>
    Private Function get_sp_response(ByVal spd As SerialPortData, ByVal wait As Integer, ByVal Token As String) As String

        Dim TmpRsp As String = ""

        ' Stopping before changing the interval restarts the countdown from zero, so a timer left
        ' running by an earlier call cannot cut this wait short. TimeOut is cleared after Start;
        ' no Tick can run between the two lines because nothing pumps messages there.
        tmrRsp.Stop()
        Application.DoEvents()
        tmrRsp.Interval = wait
        tmrRsp.Start()
        TimeOut = False

        While TimeOut = False

            Application.DoEvents()

            ' Read errors are ignored, and the loop keeps polling until the token arrives or the
            ' timer fires.
            Try
                If spd.SP.BytesToRead > 0 Then
                    TmpRsp &= spd.SP.ReadExisting()
                End If
            Catch ex As Exception
            End Try

            ' The token is searched in the accumulated text, so it is still found when it arrives
            ' split across two reads.
            If TmpRsp.Contains(Token) Then Exit While

        End While

        Return TmpRsp

    End Function

    ''' <summary>
    ''' The timer is stopped while requests go out and restarted at the end with a 900 ms interval.
    ''' The early exits return before the restart, leaving the timer stopped.
    ''' </summary>
    Private Sub tmrXmit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrXmit.Tick

        tmrXmit.Interval = 900
        tmrXmit.Stop()
        ' SPHits counts sp_DataReceived calls since this reset, so it covers one tick at a time.
        SPHits = 0

        If USBThreadOpen Then Exit Sub
        If SpEventsOk = False Then Exit Sub

        For Each spd As SerialPortData In USBSerialPorts

            Application.DoEvents()
            If SpEventsOk = False Then Exit Sub

            ' Units with firmware "090615" or newer, RH units from "081216", and the USBH-type IDs
            ' are asked with "PA"; every other unit gets "F". For example, an RH unit at "081216"
            ' gets "PA", while a USBTCK1 at "090101" gets "F".
            If spd.UnitFirmware >= "090615" Or (spd.UnitID.Contains("RH") And spd.UnitFirmware >= "081216") Then
                ParamRequest = "PA"

            ElseIf spd.UnitID = "USBPX2" Or spd.UnitID = "USBLC1" Or spd.UnitID.StartsWith("USBIN") Then
                ParamRequest = "PA"

            Else
                ParamRequest = "F"
            End If

            ' RH units are written to only when TickCount is 0, which is one tick in four and
            ' about every 3.6 s at 900 ms per tick; other units are written to on every tick.
            If (spd.UnitID.Contains("RH") And TickCount = 0) Or spd.UnitID.Contains("RH") = False Then
                Try
                    spd.SP.Write(ParamRequest & vbCr)
                Catch ex As Exception
                    ' A failed write skips the remaining ports for this tick, but the timer still
                    ' restarts below.
                    Exit For
                End Try
            End If

            Application.DoEvents()

        Next

        TickCount += 1
        ' TickCount cycles 0, 1, 2, 3 and back to 0, which sets the RH polling rhythm.
        If TickCount >= 4 Then TickCount = 0
        tmrXmit.Start()
    End Sub

    ''' <summary>
    ''' The timer is one-shot per wait: it raises the flag that ends the get_sp_response loop and
    ''' then stops itself.
    ''' </summary>
    Private Sub tmrRsp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRsp.Tick
        TimeOut = True
        tmrRsp.Stop()
    End Sub

    ''' <summary>
    ''' SerialPort raises DataReceived on a worker thread, so the read is passed by port name to
    ''' get_serial_data through Invoke. That call blocks this thread until the UI thread has
    ''' finished the read. SpThreadOpen is True for the duration, and any exception from the call is
    ''' discarded.
    ''' </summary>
    Private Sub sp_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim sp As SerialPort = CType(sender, SerialPort)

        If SpEventsOk Then
            SpThreadOpen = True

            Try
                Me.Invoke(New SP_Received_Data_Delegate(AddressOf get_serial_data), sp.PortName)
            Catch ex As Exception
            End Try
        End If

        ' Sleep(0) gives up the rest of this thread's time slice. SPHits is incremented atomically
        ' because this runs off the UI thread, and it counts every event, including those skipped
        ' while SpEventsOk is False.
        System.Threading.Thread.Sleep(0)
        SpThreadOpen = False
        Threading.Interlocked.Increment(SPHits)

    End Sub

End Class
