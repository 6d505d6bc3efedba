' A dialog that exports a Nevron chart either to an image file or to the clipboard. On load it
' fills the format and bit-depth combo boxes and sets the width and height spinners to the chart's
' current size. Save renders the chart into a bitmap of the chosen pixel format and writes it to
' the file picked in a save dialog. Copy hands the chosen size and a Nevron image format to the
' chart's exporter. ChartObject should be assigned before the form is shown, because Load reads
' its size.
Imports System.Windows.Forms
Imports System.Drawing

Imports System.Drawing.Imaging
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.GraphicsCore


Public Class ExportGraph

    Private FileToSave As New Windows.Forms.SaveFileDialog
    Private TypeFilter As String = String.Empty
    Private DefaultType As String = String.Empty
    Private GraphicFormat As System.Drawing.Imaging.ImageFormat = Nothing
    Private mBitmap As Bitmap = Nothing
    Private PixelFormat As PixelFormat = Drawing.Imaging.PixelFormat.Undefined
    ''' <summary>
    ''' Starts as a fresh control, so ChartObject is never Nothing before a caller assigns the real
    ''' chart.
    ''' </summary>
    Private mChartControl As NChartControl = New NChartControl()

    ''' <summary>
    ''' When checked, the size spinners are locked, so their current values cannot be edited.
    ''' </summary>
    Private Sub chkGraphSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGraphSize.CheckedChanged
        If chkGraphSize.Checked = True Then
            Me.UpDnHeight.Enabled = False
            Me.UpDnWidth.Enabled = False
        Else
            Me.UpDnHeight.Enabled = True
            Me.UpDnWidth.Enabled = True
        End If
    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim filter, def As String
        Dim ff As ImageFormat
        Dim w, h As Integer
        Dim b As Bitmap

        filter = String.Empty
        def = String.Empty
        ff = Nothing
        b = Nothing

        Dim FileDialog As New SaveFileDialog()

        ' Convert.ToInt32 on the spinner's Decimal rounds to the nearest even number, so 640.5
        ' becomes 640.
        w = Convert.ToInt32(UpDnWidth.Value)
        h = Convert.ToInt32(UpDnHeight.Value)

        ' The indexes follow the cboBits order from LoadInfo: 0 is 16-bit ARGB1555, 1 is 24-bit
        ' RGB. Any other index, including -1 when nothing is selected, falls through to 32-bit.
        If cboBits.SelectedIndex = 0 Then
            b = New Bitmap(w, h, PixelFormat.Format16bppArgb1555)
        ElseIf cboBits.SelectedIndex = 1 Then
            b = New Bitmap(w, h, PixelFormat.Format24bppRgb)
        Else
            b = New Bitmap(w, h, PixelFormat.Format32bppRgb)
        End If

        ' The cases follow the cboImage item order added in LoadInfo. With no matching index, the
        ' filter stays empty and ff stays Nothing.
        Select Case cboImage.SelectedIndex
            Case 0
                filter = "Windows Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
                def = "BMP"
                ff = ImageFormat.Bmp
            Case 1
                filter = "Portable Network Graphics (*.png)|*.png|All files (*.*)|*.*"
                def = "Png"
                ff = ImageFormat.Png
            Case 2
                filter = "JPEG (*.jpg)|*.jpg|All files (*.*)|*.*"
                def = "Jpg"
                ff = ImageFormat.Jpeg
            Case 3
                filter = "Graphics Interchange Format (*.gif)|*.gif|All files (*.*)|*.*"
                def = "Gif"
                ff = ImageFormat.Gif
            Case 4
                filter = "TIFF (*.tif)|*.tif|All files (*.*)|*.*"
                def = "Tif"
                ff = ImageFormat.Tiff
        End Select

        FileDialog.Filter = filter
        FileDialog.DefaultExt = def

        ' The bitmap is allocated before the dialog opens. The chart is only rendered after OK,
        ' but the bitmap is disposed on both paths.
        If FileDialog.ShowDialog() = DialogResult.OK Then
            ' The chart is drawn into b at the bitmap's own width, height and pixel format, then
            ' saved in the matching ImageFormat.
            ChartObject.ImageExporter.RenderToBitmap(b, False)
            b.Save(FileDialog.FileName, ff)
        End If
        b.Dispose()
        FileDialog.Dispose()
    End Sub


    Public Property ChartObject() As NChartControl
        Get
            Return mChartControl
        End Get
        Set(ByVal value As NChartControl)
            mChartControl = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Disposing rather than hiding means this instance cannot be shown again. Closing first ends
        ' the modal loop the usual way: Mono leaves the owner disabled after a bare Dispose.
        Me.Close()
        Me.Dispose()
    End Sub


    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click


        Dim ImageFormat As INImageFormat = Nothing
        ' Only the size spinners and the format combo feed the clipboard copy. The bit-depth
        ' choice is not used here.
        Dim size As New NSize(Convert.ToInt32(UpDnWidth.Value), Convert.ToInt32(UpDnHeight.Value))

        ' This uses the same index-to-format mapping as btnSave_Click, but with Nevron format
        ' objects in place of System.Drawing ImageFormat values.
        Select Case cboImage.SelectedIndex
            Case 0
                ImageFormat = New NBitmapImageFormat()
            Case 1
                ImageFormat = New NPngImageFormat()
            Case 2
                ImageFormat = New NJpegImageFormat()
            Case 3
                ImageFormat = New NGifImageFormat()
            Case 4
                ImageFormat = New NTiffImageFormat()
        End Select

        ' The copy is rendered at screen resolution.
        ChartObject.ImageExporter.CopyToClipboard(size, NResolution.ScreenResolution, ImageFormat)



    End Sub

    Private Sub ExportGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadInfo()

    End Sub

    ''' <summary>
    ''' The order of these items must stay in step with the Select Case indexes in both export
    ''' handlers. The defaults are BMP and 32 bits.
    ''' </summary>
    Private Sub LoadInfo()

        With cboImage
            .Items.Add("BMP")
            .Items.Add("PNG")
            .Items.Add("JPG")
            .Items.Add("GIF")
            .Items.Add("TIFF")
            .SelectedIndex = 0
        End With

        With cboBits
            .Items.Add(16)
            .Items.Add(24)
            .Items.Add(32)
            .SelectedIndex = 2
        End With

        ' NumericUpDown throws ArgumentOutOfRangeException if the chart's size lies outside the
        ' spinner's Minimum and Maximum.
        UpDnHeight.Value = ChartObject.Height
        UpDnWidth.Value = ChartObject.Width


    End Sub
End Class
