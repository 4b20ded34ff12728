Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read together with isForcedGraphBackColor by the graph display routines when they choose how
    ''' to clear a plot.
    ''' </summary>
    Private isDebug As Boolean = False 'Trueならデバグ出力し、Falseなら省略するモード

#Region "Matrix Basic"
    'Matrix Basicで書いたテストプログラムの移植時に使用するもの
    'NoOfDataOfOneWave を１波長の分解能nを16&512にし その４倍の値の数で数値区切り位置をセットする。
    Private nnx As Integer = 15 : Private NoOfDataOfOneWave As Double = 128.0
    ''' <summary>
    ''' Every waveform array has bound 32768, so it holds 32769 samples. At NoOfDataOfOneWave = 128,
    ''' a plot of Nmlt waves uses 128*Nmlt samples, and the reverse calculations zero up to 5*Ndf
    ''' more past the end. For example, Nmlt = 250 with a one-wave delay reaches index 32000 - 1 +
    ''' 640 = 32639, which still fits. nnx sets the echo count 2*nnx = 30 used by the forward
    ''' calculations. CalcXtalInternal clears XXX and hands XXY and XXX to its stored-energy
    ''' helpers, so XXX's earlier contents are lost.
    ''' </summary>
    Private XXX(32768) As Double, XXY(32768) As Double, XEXT(32768) As Double, XF(32768) As Double
    Private XX(32768) As Double, XCR(32768) As Double, XIP(32768) As Double, XOP(32768) As Double, XTB(32768) As Double, BTX(32768) As Double, XDO(32768) As Double
    ''' <summary>
    ''' XCI, XDI, XXI and XII form one chain. CalcDelayInput builds XDI from XCI, CalcXtalInput
    ''' builds XXI from XDI, and CalcXtalInternal builds XII from XXI. RevCalcDelayInput,
    ''' RevCalcXtalInput and RevCalcXtalInternal run the chain backwards, each overwriting the array
    ''' it produces.
    ''' </summary>
    Private XCO(32768) As Double, XCI(32768) As Double, XDI(32768) As Double
    Private XXI(32768) As Double, XII(32768) As Double, XAI(32768) As Double
    Private XFsp(32768) As Double, XFx(32768) As Double, XFy(32768) As Double, XFx2(32768) As Double, XFy2(32768) As Double

    'グラフ作成のため、値の分布状態を表す配列
    Private DSTRBTN(32768) As Double
    Private Old_Max_XX As Double = 0
    Private Old_Min_XX As Double = 0

    'Chart Gain Offset calculation mode set
    Private ChartAssMode As String = "2X6"

    ''' <summary>
    ''' This must stay declared above the NP and PP arrays. Instance field initializers run in
    ''' declaration order, so a bound read before this initializer would still be 0 and give
    ''' one-element arrays.
    ''' </summary>
    Private iCurveDotNumber As Integer = 64
    Private iCurveOneLamda As Double = 32  '一波長の中の32ポイントをXXY()にとっている。
    'イメージ画面Pic1～Pic12の (Max-Min)/2の値を格納している
    Private NPXX(iCurveDotNumber) As Double : Private PPXX(iCurveDotNumber) As Double
    Private NPXCR(iCurveDotNumber) As Double : Private PPXCR(iCurveDotNumber) As Double
    Private NPXOP(iCurveDotNumber) As Double : Private PPXOP(iCurveDotNumber) As Double
    Private NPXIP(iCurveDotNumber) As Double : Private PPXIP(iCurveDotNumber) As Double
    Private NPXDO(iCurveDotNumber) As Double : Private PPXDO(iCurveDotNumber) As Double
    Private NPXCO(iCurveDotNumber) As Double : Private PPXCO(iCurveDotNumber) As Double
    Private NPXCI(iCurveDotNumber) As Double : Private PPXCI(iCurveDotNumber) As Double
    Private NPXDI(iCurveDotNumber) As Double : Private PPXDI(iCurveDotNumber) As Double
    Private NPCI(iCurveDotNumber) As Double : Private PPCI(iCurveDotNumber) As Double
    Private NPXXI(iCurveDotNumber) As Double : Private PPXXI(iCurveDotNumber) As Double
    Private NPXII(iCurveDotNumber) As Double : Private PPXII(iCurveDotNumber) As Double
    Private NPXAI(iCurveDotNumber) As Double : Private PPXAI(iCurveDotNumber) As Double

    Private bPeekCalced As Boolean = False
    Private sPeekType As String = "Non"      '"Accept" "Change" (Now Now-1),Non

    '色定数の設定
    Private cForeColor As Color = Color.Black
    Private cForeColor1 As Color = Color.Red
    Private cForeColor2 As Color = Color.Green
    Private cForeColor3 As Color = Color.Pink
    Private cForeColor4 As Color = Color.LightBlue
    Private cForeColor5 As Color = Color.Violet
    Private cForeColor6 As Color = Color.Black

    'FFTパラマータ
    Private FFTrange As Integer = 3
    Private FFT1x(32768) As Double : Private FFT1y(32768) As Double : Private FFT1sp(32768) As Double
    Private FFT2x(32768) As Double : Private FFT2y(32768) As Double : Private FFT2sp(32768) As Double
    Private bFFT1Calced As Boolean = False : Private bFFT2Calced As Boolean = False
    Private VolumeRatio As Double = 0.5

    Private bSourceConditionAvailable As Boolean = False
    Private bXmitDataCalculated As Boolean = False '波形が計算されているか？
    Private bRcvDataAvailable As Boolean = False '波形が計算されているか？
    Private bRcvDataCalculated As Boolean = False '波形が計算されているか？
    Private bLoaded2Kdata As Boolean = False


#End Region
#Region "From version 1.10"
    Private FFTwinType As String = "Non"
    Private AMPfil As String = "Non"              'before SBWAVE

#End Region
#Region "From version 1.11"

#End Region

#Region "From version 1.12"
    ''' <summary>
    ''' Each PicNBackColor is the clear colour for the matching graph. DispDelayInput, DispXtalInput
    ''' and DispXtalInternal pass Pic7, Pic8 and Pic9 to DrawDataCLEAR, and SetBackColor rewrites
    ''' all twelve.
    ''' </summary>
    Private Pic1BackColor As Color = Color.White
    Private Pic2BackColor As Color = Color.White
    Private Pic3BackColor As Color = Color.White
    Private Pic4BackColor As Color = Color.White
    Private Pic5BackColor As Color = Color.White
    Private Pic6BackColor As Color = Color.White
    Private Pic7BackColor As Color = Color.White
    Private Pic8BackColor As Color = Color.White
    Private Pic9BackColor As Color = Color.White
    Private Pic10BackColor As Color = Color.White
    Private Pic11BackColor As Color = Color.White
    Private Pic12BackColor As Color = Color.White

    'Image Captureing function
    Private sSelectedImage As String = "10"   'sSelectedImage = "10" :画面全体
    Private isForcedGraphBackColor As Boolean = False        'グラフ背景を放電色に固定
    ''' <summary>
    ''' This is read once, when the form is constructed, so later changes to the primary screen's
    ''' working area are not seen here.
    ''' </summary>
    Private workingRectangle As Rectangle = Screen.PrimaryScreen.WorkingArea
#End Region


    Private bStartUpFlg As Boolean = True


    Private bOnWriteGraph As Boolean = False
#Region "外部データ(.C11 or .DAT)のロード処理から呼ばれる"
    Private flagAfterLoad As Boolean = False
    Private ExtFileLoaded As Boolean = False
#End Region

    ''' <summary>
    ''' The field initializers above, including workingRectangle, run before InitializeComponent, so
    ''' they cannot refer to the form's controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Writes CapImage, the last picture taken by AreaCaptureToImage or ImagePrint. Any runtime
    ''' error, such as no capture having been taken yet or a failed write, jumps to L0 and is shown
    ''' in a message box instead of being thrown.
    ''' </summary>
    Private Sub SaveImage()
        On Error GoTo L0
        Dim sImgFile As String
        Dim D As SaveFileDialog = SaveFileDialog1
        With D
            '初期設定以外の場所にあるファイルも表示
            .RestoreDirectory = True
            '既存のファイル名を指定された時は警告を行う
            .OverwritePrompt = True
            .Title = "ﾌｧｲﾙを名を付け画像保存"
            .Filter = "BMP(*.bmp)|*.bmp|JPG(*.jpg)|*.jpg|GIF(*.gif)|*.gif|TIF(*.tif)|*.tif"
            .FilterIndex = 1

            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' Only these four extensions are accepted. Any other name, or one without an
                ' extension, shows a notice and returns without saving.
                If Path.GetExtension(D.FileName) = ".bmp" Or _
                   Path.GetExtension(D.FileName) = ".jpg" Or _
                   Path.GetExtension(D.FileName) = ".gif" Or _
                   Path.GetExtension(D.FileName) = ".tif" Then
                    sImgFile = D.FileName
                Else
                    MsgBox("BPM,JPGを指定ください。", MsgBoxStyle.OkOnly, "注意")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            sImgFile = .FileName
            If .FileName = "" Then
                Exit Sub
            End If

            ' The file format follows the extension of the name, whichever filter entry is chosen.
            If Path.GetExtension(sImgFile) = ".bmp" Then
                CapImage.Save(sImgFile, System.Drawing.Imaging.ImageFormat.Bmp)
            End If

            If Path.GetExtension(sImgFile) = ".jpg" Then
                CapImage.Save(sImgFile, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If

            If Path.GetExtension(sImgFile) = ".gif" Then
                CapImage.Save(sImgFile, System.Drawing.Imaging.ImageFormat.Gif)
            End If

            If Path.GetExtension(sImgFile) = ".tif" Then
                CapImage.Save(sImgFile, System.Drawing.Imaging.ImageFormat.Tiff)
            End If
        End With
        Exit Sub

L0:
        If Err.Number <> 0 Then
            MsgBox("Error # " & Str(Err.Number) & " was generated by " & Err.Source & vbCrLf & Err.Description, MsgBoxStyle.Information, "Error")
        End If
        ' Only the error path reaches this reset; the normal path leaves through Exit Sub above.
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' N = 0 sets all graphs white, 1 gives each graph its own tint, and 2 makes all of them
    ''' LightCyan; any other value leaves the colours unchanged.
    ''' </summary>
    Private Sub SetBackColor(ByVal N As Integer)
        ' In mode 1, graphs 2, 4 and 8 share one pink tint, graphs 5 and 7 share one green, and
        ' graphs 1 and 10 are near-white.
        If N = 1 Then
            Pic1BackColor = Color.FromArgb(250, 250, 250)
            Pic2BackColor = Color.FromArgb(250, 230, 230)
            Pic3BackColor = Color.FromArgb(235, 235, 255)
            Pic4BackColor = Color.FromArgb(250, 230, 230)
            Pic5BackColor = Color.FromArgb(235, 255, 210)
            Pic6BackColor = Color.LightCyan
            Pic7BackColor = Color.FromArgb(235, 255, 210)
            Pic8BackColor = Color.FromArgb(250, 230, 230)
            Pic9BackColor = Color.LightYellow
            Pic10BackColor = Color.FromArgb(250, 250, 250)
            Pic11BackColor = Color.Honeydew
            Pic12BackColor = Color.Beige
        ElseIf N = 0 Then
            Pic1BackColor = Color.White
            Pic2BackColor = Color.White
            Pic3BackColor = Color.White
            Pic4BackColor = Color.White
            Pic5BackColor = Color.White
            Pic6BackColor = Color.White
            Pic7BackColor = Color.White
            Pic8BackColor = Color.White
            Pic9BackColor = Color.White
            Pic10BackColor = Color.White
            Pic11BackColor = Color.White
            Pic12BackColor = Color.White
        ElseIf N = 2 Then 'Dischared time
            Pic1BackColor = Color.LightCyan
            Pic2BackColor = Color.LightCyan
            Pic3BackColor = Color.LightCyan
            Pic4BackColor = Color.LightCyan
            Pic5BackColor = Color.LightCyan
            Pic6BackColor = Color.LightCyan
            Pic7BackColor = Color.LightCyan
            Pic8BackColor = Color.LightCyan
            Pic9BackColor = Color.LightCyan
            Pic10BackColor = Color.LightCyan
            Pic11BackColor = Color.LightCyan
            Pic12BackColor = Color.LightCyan
        End If
    End Sub

#Region "画像のコピー処理が含まれます"
    '画像のコピー処理が含まれます
    Private Function CaptureImage(ByVal rc As Rectangle) As Image
        ' The Bitmap constructor throws ArgumentException when the width or height is zero or
        ' negative, so an empty rectangle fails here before any copy.
        Dim bmp As New Bitmap(rc.Width, rc.Height)
        '取り込まれる場所の画像を取り込む
        Dim g As Graphics = Graphics.FromImage(bmp)
        ' The rectangle is in screen coordinates and is copied to the bitmap origin.
        g.CopyFromScreen(rc.X, rc.Y, 0, 0, rc.Size)
        g.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' My.Computer.Screen is the primary screen, so this captures only that monitor.
    ''' </summary>
    Private Function CaptureImage() As Image
        Return CaptureImage(My.Computer.Screen.Bounds)
    End Function

    ''' <summary>
    ''' The coordinates are screen pixels, not form-relative. A failure such as a clipboard error is
    ''' rethrown to the caller with its stack intact, and CapImage may already hold the new capture
    ''' when the clipboard step fails.
    ''' </summary>
    Public Sub AreaCaptureToImage(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Try
            ' CapImage is kept so that SaveImage can later write the same picture that was put on
            ' the clipboard.
            CapImage = CaptureImage(New Rectangle(x, y, w, h))
            My.Computer.Clipboard.SetImage(CapImage)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ImagePrint(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Try
            ' This does the same as AreaCaptureToImage, capturing to the clipboard, not to a
            ' printer.
            CapImage = CaptureImage(New Rectangle(x, y, w, h))
            My.Computer.Clipboard.SetImage(CapImage)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "【プログラム終了】"
    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' DragEnter lets only file drops through, so the data here is the array of dropped paths.
        Dim fname As String() = DirectCast(e.Data.GetData("FileDrop", False), String())
        ' Only the first of several dropped files is opened.
        DataOpen("STATUS", fname(0))
    End Sub

    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Uses the same "STATUS" mode as the drop handler. The path follows the process's current
        ' directory at close time, and SaveImage sets RestoreDirectory so that its dialog does not
        ' move that directory.
        DataSave("STATUS", System.Environment.CurrentDirectory & "\" & "Last.ini")
    End Sub

#End Region

End Class
