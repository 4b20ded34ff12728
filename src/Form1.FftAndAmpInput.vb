' Computes and draws amplitude spectra, and builds the amplitude-input waveform from the
' input-pressure waveform. CalcFFT2 sets the shared FFT length FFTN and fills FFT2sp, which
' DispFFT2 then draws through DrawFFT, and calcLog10 can first turn the spectrum to a log scale.
' CalcAndDisp chooses between the receive-only, stored-data and full transmit paths.
' CalcAndDispTransmit and CalcAndDispSourceReceiveOnly set the flags bXmitDataCalculated and
' bRcvDataAvailable, which CalcFFT2 checks later. CalcAmpInput derives XAI from XII, then can add
' echoes, clip, filter and smooth it, and RevCalcAmpInput undoes its first step.
Partial Public Class Form1
    Inherits Form

    Private Sub DispFFT1()
        Dim max As Double
        Dim min As Double
        Dim GraphTitleTxt As String
        Dim Label As String
        ' FFT1sp and the shared FFTN must already be filled, or nothing is drawn.
        If Not bFFT1Calced Then
            Exit Sub
        End If
        GraphTitleTxt = "Source"
        GraphTitleTxt = "FFT: " & ListBox1.SelectedItem
        If RadioButton4.Checked Then
            ' Prefixes a warning to the title when RadioButton4 is selected.
            GraphTitleTxt = "FFT dose not work well !!  " + GraphTitleTxt
        End If
        Label = "LINEAR"
        Call mdFFT.calcMaxMin(FFT1sp, FFTN, max, min)
        Dim maxx As Double
        ' The log floor in calcLog10 is taken from the largest magnitude, so the log scale always
        ' spans three decades below the peak.
        maxx = Math.Max(Math.Abs(max), Math.Abs(min))
        If CheckBox9.Checked Then
            Call calcLog10(FFT1sp, FFTN / 2, maxx / 1000)
            Label = "LOG"
            ' Max and min are measured again because the log step has replaced the values.
            Call mdFFT.calcMaxMin(FFT1sp, FFTN, max, min)
        End If
        ' With CheckBox20 checked, CheckBox2 decides whether this spectrum sets a new scale or
        ' reuses the stored one. Reusing it lets successive spectra be compared on the same axes.
        ' With CheckBox20 clear, the scale is always refreshed and stored.
        If CheckBox20.Checked Then
            If CheckBox2.Checked Then
                Old_Max_FFT1 = max
                Old_Min_FFT1 = min
            Else
                max = Old_Max_FFT1
                min = Old_Min_FFT1
            End If
        Else
            Old_Max_FFT1 = max
            Old_Min_FFT1 = min
        End If

        If isDebug And (Not isForcedGraphBackColor) Then
            ' With CheckBox14 checked the picture is not cleared, so a new trace is drawn over the
            ' earlier ones in the colour chosen by SetForeColors.
            If Not CheckBox14.Checked Then
                Call DrawDataCLEAR(PictureBox11, Pic11BackColor)
            End If
            ' M = FFTN / NoOfDataOfOneWave is the bin index of the fundamental fo.
            ' N shows FFTrange harmonics.
            Call DrawFFT(PictureBox11, FFT1sp, CInt(FFTrange * FFTN / NoOfDataOfOneWave), CInt(FFTN / NoOfDataOfOneWave), cForeColor, "LINE", Label, max, min, GraphTitleTxt)
        Else
            If Not CheckBox14.Checked Then
                Call DrawDataCLEAR(PictureBox11, Pic11BackColor)
            End If
            ' Worked example: FFTN=1024 and 100 samples per wave give M=CInt(10.24)=10, so the
            ' fundamental sits at bin 10. FFTrange=5 then gives N=51 bins shown.
            Call DrawFFT(PictureBox11, FFT1sp, CInt(FFTrange * FFTN / NoOfDataOfOneWave), CInt(FFTN / NoOfDataOfOneWave), cForeColor, "LINE", Label, max, min, GraphTitleTxt)
        End If
    End Sub
    Private Sub CalcFFT2()
        ' Index 5 is XCO, the couplant output. Indices above it are receive-side arrays and need
        ' bRcvDataCalculated. Indices below it are transmit-side arrays and need
        ' bXmitDataCalculated. XCO can be filled either by the transmit path or by
        ' CalcAndDispSourceReceiveOnly, so either flag is enough for it.
        If bStartUpFlg Then Exit Sub
        If ListBox2.SelectedIndex > 5 Then
            If Not bRcvDataCalculated Then
                bFFT2Calced = False
                Exit Sub
            End If
        ElseIf ListBox2.SelectedIndex < 5 Then
            If Not bXmitDataCalculated Then
                bFFT2Calced = False
                Exit Sub
            End If
        Else
            If Not (bXmitDataCalculated Or bRcvDataAvailable) Then
                bFFT2Calced = False
                Exit Sub
            End If
        End If
        '   計算データの片方でも準備できていればＦＦＴは、できる
        Dim M As Integer
        M = 7
        Dim i As Integer
        Dim DataWaves As Integer
        DataWaves = CInt(Val(TextBox15.Text))

        ' Finds the largest power of two below the sample count, then doubles it so FFTN covers
        ' every sample.
        ' The rest is zero padding.
        For M = 16 To 5 Step -1
            ' Worked example: 100 samples per wave times 10 waves is 1000 samples. The loop stops
            ' at M=9 because 512 < 1000, and FFTN becomes 1024. At least 65 samples are needed;
            ' otherwise M ends below 6 and the method returns without changing bFFT2Calced.
            If 2 ^ M < NoOfDataOfOneWave * DataWaves Then
                Exit For
            End If
        Next
        If M < 6 Then Exit Sub
        M = CInt(2 ^ (M + 1))
        '2のべき乗
        FFTN = M
        ' Both halves are cleared across the full FFT length, so the tail past the copied samples
        ' is zero and the imaginary input starts at zero.
        Array.Clear(FFT2y, 0, M)
        Array.Clear(FFT2x, 0, M)
        Select Case ListBox2.SelectedIndex
            Case 0
                Array.Copy(XX, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 1
                Array.Copy(XCR, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 2
                Array.Copy(XIP, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 3
                Array.Copy(XOP, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 4
                Array.Copy(XDO, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 5
                Array.Copy(XCO, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 6
                Array.Copy(XDI, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 7
                Array.Copy(XXI, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 8
                Array.Copy(XII, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case 9
                Array.Copy(XAI, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
            Case Else
                Array.Copy(XX, FFT2x, CInt(NoOfDataOfOneWave * DataWaves))
        End Select
        ' Any other FFTwinType value skips windowing.
        If FFTwinType = "Hamming" Then
            Call windHamming(FFT2x, FFT2y, M)
        ElseIf FFTwinType = "Hanning" Then
            Call windHanning(FFT2x, FFT2y, M)
        End If
        ' The -1 direction is the forward transform; the magnitude is kept only for the lower
        ' half, M/2 bins.
        Call calcFFT(FFT2x, FFT2y, M, -1)
        Call calcAbs(FFT2x, FFT2y, FFT2sp, M / 2)

        ' DispFFT2 checks this flag before drawing.
        bFFT2Calced = True
    End Sub
    Private Sub DispFFT2()
        Dim max As Double
        Dim min As Double
        Dim GraphTitleTxt As String
        If Not bFFT2Calced Then
            Exit Sub
        End If
        GraphTitleTxt = "Source"
        ' The "Source" value is replaced at once; the title names the array selected in ListBox2.
        GraphTitleTxt = "FFT: " & ListBox2.SelectedItem
        Call mdFFT.calcMaxMin(FFT2sp, FFTN, max, min)
        Dim Label As String
        Label = "LINEAR"
        Dim maxx As Double
        maxx = Math.Max(Math.Abs(max), Math.Abs(min))
        If CheckBox9.Checked Then
            ' Only the first FFTN/2 bins are converted, matching the half-spectrum written by
            ' calcAbs.
            Call calcLog10(FFT2sp, FFTN / 2, maxx / 1000)
            Label = "LOG"
            Call mdFFT.calcMaxMin(FFT2sp, FFTN, max, min)
        End If
        If CheckBox20.Checked Then
            If CheckBox2.Checked Then
                Old_Max_FFT2 = max
                Old_Min_FFT2 = min
            Else
                max = Old_Max_FFT2
                min = Old_Min_FFT2
            End If
        Else
            Old_Max_FFT2 = max
            Old_Min_FFT2 = min
        End If


        ' Both branches clear (unless CheckBox14 is checked) and draw the same way.
        If isDebug And (Not isForcedGraphBackColor) Then
            If Not CheckBox14.Checked Then
                Call DrawDataCLEAR(PictureBox12, Pic12BackColor)
            End If
            Call DrawFFT(PictureBox12, FFT2sp, CInt(FFTrange * FFTN / NoOfDataOfOneWave), CInt(FFTN / NoOfDataOfOneWave), cForeColor, "LINE", Label, max, min, GraphTitleTxt)
        Else
            If Not CheckBox14.Checked Then
                Call DrawDataCLEAR(PictureBox12, Pic12BackColor)
            End If
            Call DrawFFT(PictureBox12, FFT2sp, CInt(FFTrange * FFTN / NoOfDataOfOneWave), CInt(FFTN / NoOfDataOfOneWave), cForeColor, "LINE", Label, max, min, GraphTitleTxt)
        End If
    End Sub
    ''' <summary>
    ''' Clamps each value to at least base, then writes log10(value/base), so values at or below
    ''' base become 0. For example, with base = peak/1000 the peak maps to 3 and a value at peak/10
    ''' maps to 2. Base must be positive, or the division makes the result meaningless.
    ''' </summary>
    Public Sub calcLog10(ByRef x() As Double, ByVal N As Integer, ByVal base As Double)
        Dim i As Integer
        For i = 0 To N - 1
            If x(i) < base Then x(i) = base
            x(i) = Math.Log10(x(i) / base)
            If x(i) < 0 Then x(i) = 0
        Next i
    End Sub
    ''' <summary>
    ''' Draws N bins of xx as a line ("LINE") or as bars from zero. Red ticks mark every M-th bin,
    ''' where M is the bin of the fundamental fo, and labels name the harmonics. Nothing is drawn
    ''' when max equals min, which avoids a zero-height scale.
    ''' </summary>
    Public Sub DrawFFT(ByRef pic As PictureBox, ByRef xx() As Double, ByVal N As Integer, ByVal M As Integer, ByVal cl As Color, ByVal Type As String, ByVal LOG_LIN As String, ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String)
        If max <> min Then
            Dim g As Graph
            Dim i As Integer, x() As Double
            ReDim x(N)
            For i = 0 To N - 1
                x(i) = xx(i)
            Next i
            ' The vertical axis always includes zero, so a spectrum that is entirely positive
            ' still starts from the baseline.
            If min > 0 Then min = 0
            g = New Graph(pic, 0.0!, N - 1, CSng(min), CSng(max), 20.0!, 20.0!)
            ' In log mode, a light grid line is drawn at each whole decade from 1 up to the
            ' truncated max.
            If LOG_LIN = "LOG" Then
                For i = 1 To CInt(Fix(max))
                    g.Line(0, i, N, i, Color.LightGray, 1)
                Next
            Else
                Dim d1 As Double, d2 As Double, d3 As Double, f As Double
                ' In linear mode, grid lines are drawn at quarters of the range. For example,
                ' max=8 and min=0 give lines at 2, 4, 6 and 8. The second loop handles a negative
                ' step, where d3 is below zero.
                d1 = (max - min) / 4
                d2 = max - min
                d3 = (max - min) / 4
                f = d1
                If d3 >= 0 Then
                    Do While f <= d2
                        g.Line(0, f, N, f, Color.LightGray, 1)
                        f = f + d3
                    Loop
                Else
                    Do While f >= d2
                        g.Line(0, f, N, f, Color.LightGray, 1)
                        f = f + d3
                    Loop
                End If
            End If
            For i = 1 To N - 1
                ' Long ticks mark whole harmonics (bins that are multiples of M), and short ticks
                ' mark positions at quarters of M.
                If i Mod M = 0 Then
                    g.Line(i, -(max - min) / 40#, i, 0, Color.Red, 1)
                ElseIf i Mod (M / 4) = 0 Then
                    g.Line(i, -(max - min) / 80#, i, 0, Color.Red, 1)
                End If
            Next i
            g.Axis(0.0, N - 1, min, max, Color.Black, 1, "T")
            If Type = "LINE" Then
                g.PutAPoint(0.0, x(0), cl, 1)
                For i = 0 To N - 2
                    g.Line(i, x(i), i + 1, x(i + 1), cl, 1)
                Next i
            Else
                For i = 0 To N - 1
                    g.Line(i, 0, i, x(i), cl, 1)
                Next i
            End If
            Dim sa As Integer
            ' About one label fits per 40 pixels. The label step sa widens from every harmonic to
            ' every fifth harmonic as the number of harmonics N/M grows. For example, a width of
            ' 400 allows 10 labels, so with N/M=5.1 every harmonic (sa=M) is labelled.
            sa = CInt(Fix(pic.Width / 40))
            If sa > N / M Then
                sa = M
            ElseIf sa > N / M / 2 Then
                sa = 2 * M
            ElseIf sa > N / M / 3 Then
                sa = 3 * M
            ElseIf sa > N / M / 4 Then
                sa = 4 * M
            Else
                sa = 5 * M
            End If
            g.Drawtext("fo", M, 0.0!, Color.Green, 12, "TC", 0, 3)
            ' "0" is drawn only when harmonics are more than 14 pixels apart, so it does not
            ' overlap the "fo" label.
            If pic.Width / N * M > 14 Then g.Drawtext("0", -5.0!, 0.0!, Color.Green, 12, "TC", 0, 3)
            For i = 0 To N Step sa
                ' The first harmonic is already labelled "fo", so numbered labels start above it,
                ' for example "2fo" at bin 2M.
                If i Mod M = 0 And i > M Then
                    g.Drawtext(Trim(Str(i / M)) + "fo", CDbl(i), 0, Color.Red, 12, "TC", 0, 4)
                End If
            Next i
            g.Drawtext(GraphLabel, CDbl(N - 1), 0.0!, cl, 8, "TR", 0, 20)
        End If
    End Sub
    ''' <summary>
    ''' With CheckBox14 checked, each call picks the colour for the next overlaid trace and moves
    ''' the counter on. The sixth and later calls all get the last colour. With CheckBox14 clear,
    ''' traces are always black and iADDnum is not advanced.
    ''' </summary>
    Public Sub SetForeColors()
        If CheckBox14.Checked = True Then
            If isDebug Then
                Select Case iADDnum
                    Case 1
                        cForeColor = cForeColor1
                    Case 2
                        cForeColor = cForeColor2
                    Case 3
                        cForeColor = cForeColor3
                    Case 4
                        cForeColor = cForeColor4
                    Case 5
                        cForeColor = cForeColor5
                    Case Else
                        cForeColor = cForeColor6
                End Select
            Else
                Select Case iADDnum
                    Case 1
                        cForeColor = Color.Red
                    Case 2
                        cForeColor = Color.Green
                    Case 3
                        cForeColor = Color.Pink
                    Case 4
                        cForeColor = Color.Blue
                    Case 5
                        cForeColor = Color.Violet
                    Case Else
                        cForeColor = Color.Black
                End Select
            End If
            iADDnum = iADDnum + 1
        Else
            cForeColor = Color.Black
        End If
    End Sub
    Public Sub CalcAndDispSourceReceiveOnly()
        If bStartUpFlg Then Exit Sub
        Dim DataWaves As Integer
        Dim i As Integer
        DataWaves = CInt(Val(TextBox15.Text))
        ' LargeScalePitch is the sample spacing of the large grid divisions: the number of waves
        ' in TextBox27 times the samples per wave.
        LargeScalePitch = CInt(NoOfDataOfOneWave * Val(TextBox27.Text))
        ' XX is zeroed before CalcSource fills it, so no earlier samples remain.
        For i = 0 To CInt(NoOfDataOfOneWave * DataWaves - 1)
            XX(i) = 0.0#
        Next i
        Call SetForeColors()
        Call CalcSource()
        Call DispSource()
        ' The source is copied into XCO, the couplant-output array. The receive calculation and
        ' FFT index 5 can then use it without running the transmit chain.
        For i = 0 To CInt(NoOfDataOfOneWave * DataWaves - 1)
            XCO(i) = XX(i)
        Next i
        ' Marks that only the source, not the transmit chain, is current, so CalcFFT2 accepts only
        ' index 5 and receive-side arrays.
        bXmitDataCalculated = False
        bRcvDataAvailable = True
    End Sub
    '’送信メインサブルーチン
    Public Sub CalcAndDispTransmit()
        If bStartUpFlg Then Exit Sub
        ' Returns unless either an external file is loaded or the source conditions are available.
        If Not ExtFileLoaded And Not bSourceConditionAvailable Then Exit Sub
        Dim DataWaves As Integer
        Dim i As Integer
        DataWaves = CInt(Val(TextBox15.Text))
        LargeScalePitch = CInt(NoOfDataOfOneWave * Val(TextBox27.Text))
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        For i = 0 To CInt(NoOfDataOfOneWave * DataWaves - 1)
            XX(i) = 0.0#
        Next i
        Call SetForeColors()
        ' All calculation stages run in this fixed order before any is drawn, so every graph shows
        ' results from the same pass.
        Call CalcSource()
        Call CalcZoCo()
        Call CalcIntPress()
        Call CalcOutputPress()
        Call CalcDelayOutput()
        Call CalcCouplantOutput()

        Call DispSource()
        Call DispZoCo()
        Call DispIntPress()
        Call DispOutputPress()
        Call DispDelayOutput()
        Call DispCouplantOutput()

        bXmitDataCalculated = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        bXmitDataCalculated = True
    End Sub
    '   受信メインサブルーチン
    Public Sub CalcAndDisp()
        If bStartUpFlg Then Exit Sub
        ' When ToolStripMenuItem33 is checked, the user must confirm before anything is
        ' recalculated.
        If ToolStripMenuItem33.Checked Then
            If MsgBox("Integrate Source OK? Yes/N0)", MsgBoxStyle.YesNo, "Caution") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        If ReceveOnlyToolStripMenuItem.Checked Then
            CalcAndDispSourceReceiveOnly()
            Call CalcAndDispReceive()
        Else
            ' Receive data that is already loaded or available is reused directly. Otherwise the
            ' inputs are validated, any non-"OK" caution text is shown (the run continues), and
            ' the transmit chain runs before the receive chain.
            If bLoaded2Kdata Or bRcvDataAvailable Then

                Call CalcAndDispReceive()
            Else
                If Not CheckData() Then Exit Sub
                Dim ss As String
                ss = CheckDataCaution()
                If ss <> "OK" Then
                    MsgBox(ss, MsgBoxStyle.Information, "caution")
                End If
                Call CalcAndDispTransmit()
                Call CalcAndDispReceive()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds XII from XAI by inverting the first recursion in CalcAmpInput: XII(I) = XII(I-1) +
    ''' XAI(I) - a*XAI(I-1), where a = 1 - exp(-T1). XII(0) is left at zero.
    ''' </summary>
    Public Sub RevCalcAmpInput()
        '       入力震幅を入力音圧から逆算する
        Dim T1 As Double
        T1 = Val(TextBox14.Text) * 2 * Math.PI
        Dim I As Integer
        Dim DataWaves As Integer
        DataWaves = CInt(Val(TextBox15.Text))
        Array.Clear(XII, 0, CInt(NoOfDataOfOneWave * DataWaves))
        For I = 1 To CInt(NoOfDataOfOneWave * DataWaves) - 1
            ' Uses the same T1 formula as CalcAmpInput, so that a round trip reproduces the input
            ' before CalcAmpInput's smoothing.
            XII(I) = XII(I - 1) + XAI(I) - XAI(I - 1) * (1 - Math.Exp(-T1))
        Next I
    End Sub
    Public Sub CalcAmpInput()
        Dim I As Integer
        Dim T1 As Double
        ' Worked example: TextBox14=0.1 gives T1=0.628 and a = 1 - exp(-0.628), about 0.466. A
        ' unit step of XII at sample 1 then gives XAI of 1, 0.466 and 0.217 at samples 1 to 3.
        T1 = Val(TextBox14.Text) * 2 * Math.PI
        Dim DataWaves As Integer
        DataWaves = CInt(Val(TextBox15.Text))
        Array.Clear(XAI, 0, CInt(NoOfDataOfOneWave * DataWaves))
        '       入力震幅を入力音圧から計算する　　逆書き換え
        For I = 1 To CInt(NoOfDataOfOneWave * DataWaves - 1)
            ' Each sample keeps the fraction a of the previous output and adds the change in input
            ' pressure.
            XAI(I) = XAI(I - 1) * (1 - Math.Exp(-T1)) + (XII(I) - XII(I - 1))
        Next I
        ' Runs backwards so that each trailing average of up to four samples reads earlier samples
        ' that have not been smoothed yet. Sample 0 is left unchanged.
        For I = CInt(NoOfDataOfOneWave * DataWaves - 1) To 0 Step -1
            If I = 0 Then
            ElseIf I = 1 Then
                XAI(I) = (XAI(I - 1) + XAI(I)) / 2
            ElseIf I = 2 Then
                XAI(I) = (XAI(I) + XAI(I - 1) + XAI(I - 2)) / 3
            Else
                XAI(I) = (XAI(I) + XAI(I - 1) + XAI(I - 2) + XAI(I - 3)) / 4
            End If
        Next I
        If CheckBox29.Checked Then
            Array.Clear(XXX, 0, CInt(NoOfDataOfOneWave * DataWaves))
            Dim dd As Integer
            Dim db As Double
            Dim dr As Double
            Dim ii As Integer
            dd = CInt(Val(TextBox51.Text) * NoOfDataOfOneWave)
            db = Val(TextBox49.Text)
            dr = Val(TextBox50.Text)
            Dim i0 As Integer
            ' Copy 0 is the unshifted signal. Delayed samples that would fall before the start are
            ' dropped, so each echo is cut off at the front, not wrapped round.
            For i0 = 0 To CInt(Val(TextBox26.Text)) - 1
                For i = 0 To CInt(NoOfDataOfOneWave * DataWaves) - 1
                    ' Adds TextBox26 copies of the signal. Copy i0 is delayed by 2*dd samples per
                    ' step and scaled by (db*dr)^i0.
                    ii = i - i0 * 2 * dd
                    If ii >= 0 Then
                        XXX(i) = XXX(i) + XAI(ii) * (db * dr) ^ i0
                    End If
                Next i
            Next i0
            Array.Copy(XXX, XAI, CInt(NoOfDataOfOneWave * DataWaves))
        End If
        '   最大音圧最小音圧を固定値とする
        If CheckBox47.Checked Then
            ' The clip limits are the waveform's own extremes scaled by TextBox83 and TextBox82.
            ' The upper limit is never below zero and the lower limit is never above zero.
            Dim max, min As Double
            Call Functions1.calcMaxMin(XAI, CInt(NoOfDataOfOneWave * DataWaves), max, min)
            max = max * Val(TextBox83.Text)
            If max < 0 Then max = 0
            min = min * Val(TextBox82.Text)
            If min > 0 Then min = 0
            For i = 0 To CInt(NoOfDataOfOneWave * DataWaves - 1)
                If XAI(i) > max Then XAI(i) = max
                If XAI(i) < min Then XAI(i) = min
            Next i
        End If


        '       高周波時にエイリアジングをおこさせないためにフィルターを掛ける。
        If CheckBox35.Checked And (CheckBox25.Checked Or CheckBox26.Checked) Then
            Dim N As Integer
            N = 16
            ' Sizes the FFT as in CalcFFT2. For example, 1000 samples give N=9, then 1024. With 32
            ' samples or fewer, the code jumps to LLL; because CheckBox35 is checked, the
            ' time-domain block after LLL is skipped too, and no filter is applied.
            Do While 2 ^ N >= CInt(NoOfDataOfOneWave * DataWaves)
                N = N - 1
                If N < 5 Then
                    GoTo LLL
                End If
            Loop
            N = CInt(2 ^ (N + 1))
            Array.Clear(XFx, 0, N)
            Array.Clear(XFy, 0, N)
            Array.Clear(XFx2, 0, N)
            Array.Clear(XFy2, 0, N)
            Array.Copy(XAI, XFx, CInt(NoOfDataOfOneWave * DataWaves - 1))
            Call calcFFT(XFx, XFy, N, -1)
            Call calcAbs(XFx, XFy, XFsp, CInt(N / 2))
            Dim FFTe As Integer
            FFTe = FFTrange * 1
            ' When only one edge is enabled, the other cutoff is passed as the fixed value 0 or
            ' 100.
            If CheckBox25.Checked And CheckBox26.Checked Then
                Call CalcFilter("GAUSS", XFx, XFy, XFx2, XFy2, Val(TextBox54.Text), Val(TextBox53.Text), N, NoOfDataOfOneWave, 0)
            ElseIf CheckBox25.Checked Then
                Call CalcFilter("GAUSS", XFx, XFy, XFx2, XFy2, 00, Val(TextBox53.Text), N, NoOfDataOfOneWave, 0)
            ElseIf CheckBox26.Checked Then
                Call CalcFilter("GAUSS", XFx, XFy, XFx2, XFy2, Val(TextBox54.Text), 100, N, NoOfDataOfOneWave, 0)
            End If
            ' The +1 direction is the inverse transform; only its real part, XFx2, is copied back
            ' into XAI.
            Call calcFFT(XFx2, XFy2, N, 1)
            Array.Copy(XFx2, XAI, CInt(NoOfDataOfOneWave * DataWaves))
        End If
LLL:
        '       フィルターによる平滑化
        If CheckBox35.Checked = False And (CheckBox25.Checked Or CheckBox26.Checked) Then
            If CheckBox25.Checked Then
                Array.Copy(XAI, XFx2, CInt(NoOfDataOfOneWave * DataWaves))
                Call CalcRCfilter(Val(TextBox53.Text), NoOfDataOfOneWave, CInt(NoOfDataOfOneWave * DataWaves), XFx2, XFy2)
                If CheckBox36.Checked Then
                    Array.Copy(XFy2, XFx2, CInt(NoOfDataOfOneWave * DataWaves))
                    Call CalcRCfilter(Val(TextBox53.Text), NoOfDataOfOneWave, CInt(NoOfDataOfOneWave * DataWaves), XFx2, XFy2)
                End If
                Array.Copy(XFy2, XAI, CInt(NoOfDataOfOneWave * DataWaves))
            End If
            If CheckBox26.Checked Then
                Array.Copy(XAI, XFx2, CInt(NoOfDataOfOneWave * DataWaves))
                Call CalcCRfilter(Val(TextBox54.Text), NoOfDataOfOneWave, CInt(NoOfDataOfOneWave * DataWaves), XFx2, XFy2)
                If CheckBox36.Checked Then
                    Array.Copy(XFy2, XFx2, CInt(NoOfDataOfOneWave * DataWaves))
                    Call CalcCRfilter(Val(TextBox54.Text), NoOfDataOfOneWave, CInt(NoOfDataOfOneWave * DataWaves), XFx2, XFy2)
                End If
                Array.Copy(XFy2, XAI, CInt(NoOfDataOfOneWave * DataWaves))
            End If
        End If
        If CheckBox27.Checked Then
            '       移動平均
            Dim NN0 As Integer
            Dim TypeName As String
            ' NN0 is half the window in samples.
            NN0 = CInt(NoOfDataOfOneWave * Val(TextBox55.Text) / 2)
            TypeName = "RC"
            ' "RC" is also the type used when none of the four radio buttons is checked.
            If RadioButton27.Checked Then
                TypeName = "RC"
            ElseIf RadioButton26.Checked Then
                TypeName = "RECT"
            ElseIf RadioButton28.Checked Then
                TypeName = "SAVGO"
            ElseIf RadioButton29.Checked Then
                TypeName = "INTEG"
            End If
            Call CalcMovingAverageFilter(TypeName, DataWaves, CInt(NoOfDataOfOneWave), NN0, XAI, XFx2)
            Array.Copy(XFx2, XAI, CInt(NoOfDataOfOneWave * DataWaves - 1))
        End If
    End Sub
    '
    '   RC型フィルター（ローパスフィルター）
    '
    Public Sub CalcRCfilter(ByVal RCfactor As Double, ByVal iOneWavelength As Integer, ByVal iWavelength As Integer, ByRef x() As Double, ByRef y() As Double)
        Dim K As Long
        ' Smoothing factor alpha = RCfactor * 2π / samples per wave.
        RCfactor *= 2 * Math.PI / iOneWavelength
        y(0) = x(0)
        For K = 1 To iWavelength - 1
            y(CInt(K)) = y(CInt(K - 1)) * (1 - RCfactor) + RCfactor * x(CInt(K))
        Next K
    End Sub
    '
    '   ＣＲ型フィルター（ハイパスフィルター）
    '
    Public Sub CalcCRfilter(ByVal CRfactor As Double, ByVal iOneWavelength As Integer, ByVal iWavelength As Integer, ByRef x() As Double, ByRef y() As Double)
        Dim K As Long
        y(0) = x(0)
        CRfactor *= 2 * Math.PI / iOneWavelength
        y(0) = x(0)
        For K = 1 To iWavelength - 1
            y(CInt(K)) = y(CInt(K - 1)) * (1 - CRfactor) + CRfactor * x(CInt(K))
        Next K
        ' Subtracting the smoothed signal keeps only the fast-changing part; a constant input
        ' gives zero output.
        For K = 0 To iWavelength - 1
            y(CInt(K)) = x(CInt(K)) - y(CInt(K))
        Next K
    End Sub
    Private Sub DispAmpInput()
        Dim GraphTitleTxt As String
        GraphTitleTxt = "Amp. Input"
        ' The title depends on ToolStripMenuItem22, and CheckBox5 blanks it.
        If ToolStripMenuItem22.Checked Then
            GraphTitleTxt = "Amp.Output"
        End If
        If CheckBox5.Checked Then
            GraphTitleTxt = ""
        End If
        Dim Max, Min As Double
        Dim DataWaves As Integer
        DataWaves = CInt(Val(TextBox15.Text))
        ' Draws a negated copy, so XAI keeps its polarity however often it is redrawn.
        Dim X() As Double = XAI
        If CheckBox16.Checked Then
            Dim i As Integer
            X = XAI.Clone()
            For i = 0 To CInt(NoOfDataOfOneWave * DataWaves) - 1
                X(i) = -XAI(i)
            Next i
        End If
        Call Functions1.calcMaxMin(X, CInt(NoOfDataOfOneWave * DataWaves), Max, Min)
        ' The range found is appended to Label19 and not replaced, so repeated draws keep adding
        ' text.
        Label19.Text += " max=" + Format(Max, "0.0e0") + " min=" + Format(Min, "0.0e0")
        Label19.Refresh()
        ' With CheckBox2 checked, this draw sets the stored scale. Otherwise the stored scale is
        ' divided by TextBox36. For example, a factor of 2 halves the limits, so the trace is
        ' shown twice as tall.
        If CheckBox2.Checked Then
            Old_Max_AI = Max
            Old_Min_AI = Min
        Else
            Max = Old_Max_AI / Val(TextBox36.Text)
            Min = Old_Min_AI / Val(TextBox36.Text)
        End If
        If isDebug And (Not isForcedGraphBackColor) Then
            If Not CheckBox14.Checked Then
                Call DrawDataCLEAR(PictureBox10, Pic10BackColor)
            End If
        Else
            If Not CheckBox14.Checked Then
                Call DrawDataCLEAR(PictureBox10, Pic10BackColor)
            End If
        End If
        ' When both limits are zero the draw is skipped, which avoids a zero-height scale.
        If Max = 0 And Min = 0 Then
        Else
            Call Functions1.DrawData(PictureBox10, X, 0, CInt(NoOfDataOfOneWave * DataWaves) - 1, CInt(NoOfDataOfOneWave), cForeColor, Max, Min, GraphTitleTxt, 0, LargeScalePitch, Color.LightGray)
        End If
    End Sub


End Class
