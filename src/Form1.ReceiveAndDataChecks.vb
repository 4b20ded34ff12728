' Computes and draws the receive side of the simulated signal chain, from couplant input through
' delay and crystal to amplifier input, and can add spectra or peak plots. A reverse path works
' back from the amplifier trace to the delay input. A frequency sweep runs the forward chain once
' per excitation index and plots the amplifier's max and min against that index. CheckDataA
' returns a coded string of input range failures, CheckData turns it into a Boolean, and
' CheckDataCaution flags layers too thin for the sample resolution. bStartUpFlg is shared by the
' handlers: while it is True they return at once, which lets code fill controls without starting a
' recalculation.
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the amplifier input first, then works backwards toward the delay input, drawing the
    ''' reverse traces in red.
    ''' </summary>
    Sub RevCalcAndDispReceive() '====　後から遅延を与える 2012/9/9 ====
        If bStartUpFlg = True Then Exit Sub
        ' The current plot colour is saved here and put back at the end, so later forward plots
        ' keep their normal colour.
        Dim oldFcolor As Color = cForeColor
        DispAmpInput() '--ampの入力を求めて表示
        RevCalcAmpInput() '--アンプ出力から遅延回路の入力時系列を逆算する
        cForeColor = Color.Red
        DispXtalInternal("Rev.X'tal Integral Charge")
        RevCalcXtalInternal()
        DispXtalInput("Rev. Input from Delay")
        cForeColor = oldFcolor
    End Sub

    Sub CalcAndDispReceive() '====　受信回路系の動作表示 =============
        If bStartUpFlg = True Then Exit Sub
        ' Returns when the transmit side has not been computed and no received data is loaded; one
        ' of the two is enough to continue.
        If bXmitDataCalculated = False And bRcvDataAvailable = False Then Exit Sub '送信、受信部が処理されていない時はそのままリターン
        Cursor = Cursors.WaitCursor

        ' All stages are computed in signal order, couplant through amplifier input, before any of
        ' them is drawn.
        CalcCouplantInput() 'まずCouplantの入力時系列を求める
        CalcDelayInput() '遅延部の入力
        Label19.Text = ""
        CalcXtalInput()
        CalcXtalInternal()
        CalcAmpInput()

        DispDelayInput()
        DispXtalInput()
        DispXtalInternal()
        DispAmpInput()

        ' CheckBox4 turns on the spectral section, and CheckBox21 switches it from the first FFT
        ' to the distribution plot.
        If CheckBox4.Checked = True Then
            If CheckBox21.Checked = True Then
                CalcAndDispDistribution()
            Else
                CalcFFT1() 'Receiveのピークを求める
                DispFFT1() 'Receiveのピークを表示
            End If
            If CheckBox12.Checked Then
                ' Only the first character of sPeekType is tested: "T" draws both T peaks and "Z"
                ' both Z peaks, while any other value draws nothing. Both calls after the colon
                ' belong to the single-line If.
                If Mid(sPeekType, 1, 1) = "T" Then DrawPeek1() : DrawPeek2()
                If Mid(sPeekType, 1, 1) = "Z" Then DrawZPeek1() : DrawZPeek2()
            Else
                CalcFFT2()
                DispFFT2()
            End If
        End If
        ' Set on every path that gets past the two guards, whether or not the spectral section
        ' ran.
        bRcvDataCalculated = True
        Cursor = Cursors.Default
    End Sub

    Private Sub HammingHanningHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HammingHanningHToolStripMenuItem.Click 'fft の窓関数の選択

        Dim sBuf As String
        sBuf = InputBox("Please input Window type for FFT  " & vbCr & "Hamming,Hanning or Non", "Window type", FFTwinType)
        ' Only the first three letters are compared, ignoring case, so "hann" selects Hanning. A
        ' cancelled dialog returns an empty string, which matches nothing and leaves FFTwinType as
        ' it was, but the whole display is still recalculated.
        If StrConv(Mid(sBuf, 1, 3), vbUpperCase) = "HAM" Then FFTwinType = "Hamming"
        If StrConv(Mid(sBuf, 1, 3), vbUpperCase) = "HAN" Then FFTwinType = "Hanning"
        If StrConv(Mid(sBuf, 1, 3), vbUpperCase) = "NON" Then FFTwinType = "Non"
        CalcAndDisp()
    End Sub

    Sub CalcFreqResponse() 'isDebug時の時の周波数特性計算
        '2013/01/31
        Dim rate As Double = Val(TextBox71.Text) '--Current Satulation
        Dim dlyPoint As Integer
        If CheckBox6.Checked = True Then
            dlyPoint = NoOfDataOfOneWave * Val(TextBox28.Text)
        Else
            dlyPoint = NoOfDataOfOneWave * Val(TextBox3.Text)
        End If

        '--2N周期の周波数特性見る
        Dim A As Double = Exp(Log(Val(TextBox16.Text))) 't=taを求める
        ' c scales one wave's sample count to the record length. CheckDataA limits it to 0.1 to
        ' 100 as "6:N".
        Dim c As Double = Val(TextBox17.Text)
        Dim i As Integer
        ' Counts down from 2^16 to the first power of two below the record length. For example,
        ' 256 samples per wave with c = 10 gives 2560; 2^11 = 2048 is the first below it, so i =
        ' 11 and i later becomes 4096.
        For i = 16 To 5 Step -1
            If (2 ^ i) < CInt(NoOfDataOfOneWave * c) Then Exit For
        Next i
        ' A record of 64 samples or fewer leaves i at 5 or 4, so no sweep runs.
        If i < 6 Then Exit Sub
        ' The loop left i as the largest exponent from 6 to 16 with 2^i below the sample count, so
        ' this doubles it to the next power of two.
        i = 2 ^ (i + 1)
        FFTN = i
        Dim max As Double, min As Double
        ' Clears only the indexes below the sweep's start, NoOfDataOfOneWave/4, because the loop
        ' writes every index from there up.
        Array.Clear(FFT2x, 0, CInt(NoOfDataOfOneWave) / 4) '0クリアー
        Array.Clear(FFT2y, 0, CInt(NoOfDataOfOneWave) / 4) '0クリアー
        ' Each n is one excitation index. For example, 256 samples per wave gives n = 64 to 1024,
        ' which is 961 full passes through the chain, each with two redraws.
        For n As Integer = CInt(NoOfDataOfOneWave) / 4 To NoOfDataOfOneWave * 4
            ' XCI is cleared over the record length before the Gaussian-sine pulse is written into
            ' it.
            Array.Clear(XCI, 0, c * NoOfDataOfOneWave) '0クリアー
            Functions1.FuncGenerate("GAUSIANSIN", maxdata, 0, c * NoOfDataOfOneWave / n, A, 0, 0, 0, XCI, n, 0, 0, 0, rate, Me.CheckBox38.Checked)
            CalcDelayInput() '遅延部の入力
            DispDelayInput()
            CalcXtalInput()
            CalcXtalInternal()
            CalcAmpInput()
            DispAmpInput()
            ' The amplifier trace's extremes are stored at index n, max in FFT2x and min in FFT2y,
            ' so the pair takes the place of a spectrum's two parts.
            Functions1.calcMaxMin(XAI, NoOfDataOfOneWave * c, max, min)
            FFT2x(n) = max
            FFT2y(n) = min
        Next n
        ' FFTN is reset to the record length, so calcAbs and calcMaxMin work over indexes 0 to c
        ' times NoOfDataOfOneWave.
        FFTN = NoOfDataOfOneWave * c 'FFTの数=データの数
        mdFFT.calcAbs(FFT2x, FFT2y, FFT2sp, FFTN) '平均を持っとくmax,min,abs
        Dim strTitle As String, strName As String
        strTitle = "Frq.Resp.Coup=>Amp"

        strName = "LINEAR"
        mdFFT.calcMaxMin(FFT2sp, FFTN, max, min)

        ' Both branches draw the same plot. CheckBox14 keeps the previous plot under the new one
        ' by skipping the clear.
        If isDebug = True Then
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox11, Color.Honeydew)
            End If
            DrawFFT(PictureBox11, FFT2sp, FFTrange * FFTN / NoOfDataOfOneWave, FFTN / NoOfDataOfOneWave, cForeColor, "LINE", strName, max, min, strTitle)
        Else
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox11, Color.Honeydew)
            End If
            DrawFFT(PictureBox11, FFT2sp, FFTrange * FFTN / NoOfDataOfOneWave, FFTN / NoOfDataOfOneWave, cForeColor, "LINE", strName, max, min, strTitle)
        End If

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click '===== 周波数計算と描画 =================
        ' Does nothing while controls are being filled by code.
        If bStartUpFlg = True Then Exit Sub
        CalcFreqResponse()
    End Sub

    ''' <summary>
    ''' Every failed check appends its code to "No Problem", so the result equals "No Problem" only
    ''' when all checks pass. For example, a bad ZoCo gives "No Problem5:ZoCo,".
    ''' </summary>
    Public Function CheckDataA() As String
        'データチェックをしてチェック子細を返す
        ' No problem なら NO Problemを返す
        Dim strMemo As String = "No Problem"
        ' Thickness times NoOfDataOfOneWave is the layer's sample count, and each layer must cover
        ' at least 4 samples.
        Dim minTh As Double = 4 / NoOfDataOfOneWave

        ' Debug mode accepts a display range from 4, normal mode only from 6; both allow up to 30.
        If isDebug = True Then
            If (Val(TextBox15.Text) < 4 Or Val(TextBox15.Text) > 30) Then strMemo = strMemo & "0:Dsp Range,"
        Else
            If (Val(TextBox15.Text) < 6 Or Val(TextBox15.Text) > 30) Then strMemo = strMemo & "0:Dsp Range,"
        End If

        If (Val(TextBox37.Text) < 0.01 Or Val(TextBox37.Text) > 100) Then strMemo = strMemo & "1:SqrtDuty,"
        If (Val(TextBox24.Text) < 0 Or Val(TextBox24.Text) > 99.99) Then strMemo = strMemo & "2:Toff,"
        If (Val(TextBox31.Text) < 0 Or Val(TextBox31.Text) > 0.99) Then strMemo = strMemo & "3:tr,"
        If (Val(TextBox32.Text) < 0 Or Val(TextBox32.Text) > 0.99) Then strMemo = strMemo & "4:tf,"
        If (Val(TextBox13.Text) < 0.001 Or Val(TextBox13.Text) > 999.999) Then strMemo = strMemo & "5:ZoCo,"
        If (Val(TextBox17.Text) < 0.1 Or Val(TextBox17.Text) > 100) Then strMemo = strMemo & "6:N,"
        If (Val(TextBox14.Text) < 0.001 Or Val(TextBox14.Text) > 999.999) Then strMemo = strMemo & "7:CoZin,"
        If (Val(TextBox16.Text) < 0.01 Or Val(TextBox16.Text) > 100) Then strMemo = strMemo & "8:t"
        If (Val(TextBox19.Text) < 0.00001 Or Val(TextBox19.Text) > 200) Then strMemo = strMemo & "9:DamperZ,"
        If (Val(TextBox2.Text) < 0.00001 Or Val(TextBox2.Text) > 200) Then strMemo = strMemo & "10:XtalZ,"
        If (Val(TextBox5.Text) < 0.00001 Or Val(TextBox5.Text) > 500) Then strMemo = strMemo & "11:DelayZ,"
        If (Val(TextBox8.Text) < 0.00001 Or Val(TextBox8.Text) > 200) Then strMemo = strMemo & "12:CouplantZ,"
        If (Val(TextBox11.Text) < 0.00001 Or Val(TextBox11.Text) > 500) Then strMemo = strMemo & "13:ObjectZ,"
        ' A layer below minTh gets the "change resolution" hint, because more samples per wave
        ' lowers minTh. For example, 200 samples per wave gives minTh = 0.02.
        If (Val(TextBox20.Text) < minTh) Then
            strMemo = strMemo & "14:DamperTh ; change resolution,"
        ElseIf (Val(TextBox20.Text) > 99.9) Then
            strMemo = strMemo & "14:DamperTh,"
        End If
        If (Val(TextBox3.Text) < minTh) Then
            strMemo = strMemo & "15:XtalTh ; change resolution,"
        ElseIf (Val(TextBox3.Text) > 99.9) Then
            strMemo = strMemo & "15:XtalTh,"
        End If
        ' With RadioButton9 set, the delay thickness is not checked at all.
        If RadioButton9.Checked = False Then '２重反射が遅延時間ならパス21/06/27
            If (Val(TextBox4.Text) < minTh) Then
                strMemo = strMemo & "16:DelayTh ; change resolution,"
            ElseIf (Val(TextBox4.Text) > 99.99) Then
                strMemo = strMemo & "16:DelayTh,"
            End If
        End If
        ' Couplant thickness is checked only when RadioButton7 is set.
        If RadioButton7.Checked = True Then
            If (Val(TextBox7.Text) < minTh) Then
                strMemo = strMemo & "17:CouplantTh ; change resolution,"
            ElseIf (Val(TextBox7.Text) > 99.99) Then
                strMemo = strMemo & "17:CouplantTh,"
            End If
        End If
        If (Val(TextBox10.Text) < minTh) Then
            strMemo = strMemo & "18:ObjextTh ; change resolution,"
        ElseIf (Val(TextBox10.Text) > 99.9) Then
            strMemo = strMemo & "18:ObjextTh,"
        End If
        If CheckBox6.Checked = True Then
            If (Val(TextBox28.Text) < minTh) Then
                strMemo = strMemo & "19:Xtal2Th ; change resolution,"
            ElseIf (Val(TextBox28.Text) > 99.99) Then
                strMemo = strMemo & "19:Xtal2Th,"
            End If
        End If
        If CheckBox7.Checked = True And RadioButton9.Checked = False Then '２重反射が遅延時間ならパス21/06/27
            If (Val(TextBox29.Text) < minTh) Then
                strMemo = strMemo & "20:Delay2Th ; change resolution,"
            ElseIf (Val(TextBox29.Text) > 99.99) Then
                strMemo = strMemo & "20:Delay2Th,"
            End If
        End If
        '２重反射が遅延時間ならパス21/06/27
        If CheckBox8.Checked = True And RadioButton8.Checked = False And RadioButton9.Checked = False Then '２重反射が遅延時間ならパス21/06/27
            ' Checked only when the second couplant is on and neither RadioButton8 nor
            ' RadioButton9 is set.
            If (Val(TextBox30.Text) < minTh) Then
                strMemo = strMemo & "21:Couplant2Th ; change resolution,"
            ElseIf (Val(TextBox30.Text) > 99.99) Then
                strMemo = strMemo & "21:Couplant2Th,"
            End If
        End If
        ' The attenuation pair and its ratio are checked only when CheckBox13 is on; the ratio may
        ' be anywhere from -1 to 1.
        If CheckBox13.Checked = True Then '--ATTを２つ共通にするならチェックしない 2012/02/20
            If (Val(TextBox38.Text) < 0.001 Or Val(TextBox38.Text) > 999.9) Then strMemo = strMemo & "22:ATT1,"
            If (Val(TextBox41.Text) < -1 Or Val(TextBox41.Text) > 1) Then strMemo = strMemo & "23:Ratio,"
            If (Val(TextBox39.Text) < 0.001 Or Val(TextBox39.Text) > 999.9) Then strMemo = strMemo & "24:ATT2,"
        End If
        If (Val(TextBox44.Text) < 0.01 Or Val(TextBox44.Text) > 0.99) Then strMemo = strMemo & "25:VolRatio,"
        If (Val(TextBox45.Text) < 0 Or Val(TextBox45.Text) > 99) Then strMemo = strMemo & "26:shift,"

        ' Every gain must lie between 1e-13 and 1e13, so a blank or zero field fails.
        If (Val(TextBox40.Text) < 0.0000000000001 Or Val(TextBox40.Text) > 10000000000000.0#) Then strMemo = strMemo & "27:GainDamper,"
        If (Val(TextBox21.Text) < 0.0000000000001 Or Val(TextBox21.Text) > 10000000000000.0#) Then strMemo = strMemo & "28:GainXtal,"
        If (Val(TextBox22.Text) < 0.0000000000001 Or Val(TextBox22.Text) > 10000000000000.0#) Then strMemo = strMemo & "29:GainDelay,"
        If (Val(TextBox23.Text) < 0.0000000000001 Or Val(TextBox23.Text) > 10000000000000.0#) Then strMemo = strMemo & "30:GainCouplant,"
        If (Val(TextBox33.Text) < 0.0000000000001 Or Val(TextBox33.Text) > 10000000000000.0#) Then strMemo = strMemo & "31:GainCoupIn,"
        If (Val(TextBox34.Text) < 0.0000000000001 Or Val(TextBox34.Text) > 10000000000000.0#) Then strMemo = strMemo & "32:GainDelayIn,"
        If (Val(TextBox35.Text) < 0.0000000000001 Or Val(TextBox35.Text) > 10000000000000.0#) Then strMemo = strMemo & "33:GainXtalCharge,"
        If (Val(TextBox36.Text) < 0.0000000000001 Or Val(TextBox36.Text) > 10000000000000.0#) Then strMemo = strMemo & "34:GainAmpIn,"

        If (Val(TextBox53.Text) < 0.01 Or Val(TextBox53.Text) > 99.99) Then strMemo = strMemo & "35:LP Filter,"
        If (Val(TextBox54.Text) < 0 Or Val(TextBox54.Text) > 99.99) Then strMemo = strMemo & "36:HP Filter,"
        If (Val(TextBox55.Text) < 0.01 Or Val(TextBox55.Text) > 9.99) Then strMemo = strMemo & "37:ConvolutionFilter,"

        ' These three impedances are always checked from 1e-4. Under CheckBox31 the same boxes are
        ' checked again from 1e-5, so a value between the two bounds fails only the unconditional
        ' check.
        If (Val(TextBox60.Text) < 0.0001 Or Val(TextBox60.Text) > 200) Then strMemo = strMemo & "38:XtalZ2,"
        If (Val(TextBox61.Text) < 0.0001 Or Val(TextBox61.Text) > 200) Then strMemo = strMemo & "39:DelayZ2,"
        If (Val(TextBox62.Text) < 0.0001 Or Val(TextBox62.Text) > 200) Then strMemo = strMemo & "40:CouplantZ2,"

        ' With CheckBox34 on, negative saturation must be strictly between -0.99 and 0, and
        ' positive saturation strictly between 0 and 0.99.
        If (Val(TextBox69.Text) >= 0 Or Val(TextBox69.Text) <= -0.99) And CheckBox34.Checked = True Then strMemo = strMemo & "41:Neg Current Satulation,"
        If (Val(TextBox70.Text) <= 0 Or Val(TextBox70.Text) >= 0.99) And CheckBox34.Checked = True Then strMemo = strMemo & "42:Pos Current Satulation,"
        If (Val(TextBox83.Text) < 0 Or Val(TextBox83.Text) > 1) And CheckBox47.Checked = True Then strMemo = strMemo & "43:Pos Amp Satulation,"
        If (Val(TextBox82.Text) < 0 Or Val(TextBox82.Text) > 1) And CheckBox47.Checked = True Then strMemo = strMemo & "44:Neg Amp Satulation,"
        If (Val(TextBox84.Text) < 0.05 Or Val(TextBox84.Text) > 9.99) Then strMemo = strMemo & "45:Base Period,"
        If (Val(TextBox80.Text) < 0.05 Or Val(TextBox80.Text) > 0.99) Then strMemo = strMemo & "46:UnderOverShoot,"
        ' The electrode thickness and impedance checks apply only when CheckBox45 is on.
        If (Val(TextBox79.Text) < 0.001 Or Val(TextBox79.Text) > 99.99) And CheckBox45.Checked = True Then strMemo = strMemo & "47:ElectrodeB Th,"
        If (Val(TextBox77.Text) < 0.00001 Or Val(TextBox77.Text) > 200) And CheckBox45.Checked = True Then strMemo = strMemo & "48:ElectrodeB Z,"
        If (Val(TextBox67.Text) < 0.001 Or Val(TextBox67.Text) > 99.99) And CheckBox45.Checked = True Then strMemo = strMemo & "49:ElectrodeF Th,"
        If (Val(TextBox68.Text) < 0.00001 Or Val(TextBox68.Text) > 200) And CheckBox45.Checked = True Then strMemo = strMemo & "50:ElectrodeF Z,"
        If (Val(TextBox76.Text) < 0.00001 Or Val(TextBox76.Text) > 200) And CheckBox43.Checked = True Then strMemo = strMemo & "51:BackingR Vel Dist,"
        If (Val(TextBox78.Text) < 0.1 Or Val(TextBox78.Text) > 99.9) And CheckBox43.Checked = True Then strMemo = strMemo & "52:BackingR Th,"
        If (Val(TextBox63.Text) < 0.00001 Or Val(TextBox63.Text) > 200) And CheckBox31.Checked = True Then strMemo = strMemo & "53:BackingR Z,"
        If (Val(TextBox60.Text) < 0.00001 Or Val(TextBox60.Text) > 200) And CheckBox31.Checked = True Then strMemo = strMemo & "54:XtalR Z,"
        If (Val(TextBox61.Text) < 0.00001 Or Val(TextBox61.Text) > 200) And CheckBox31.Checked = True Then strMemo = strMemo & "55:DelayR Z,"
        If (Val(TextBox62.Text) < 0.00001 Or Val(TextBox62.Text) > 200) And CheckBox31.Checked = True Then strMemo = strMemo & "56:CouplantR Z,"
        If (Val(TextBox64.Text) < 0.001 Or Val(TextBox64.Text) > 0.2) And CheckBox32.Checked = True Then strMemo = strMemo & "57:Backing Velo Dist,"
        If (Val(TextBox75.Text) < 0.001 Or Val(TextBox75.Text) > 0.2) And CheckBox41.Checked = True Then strMemo = strMemo & "58:Xtal Velo Dist,"
        If (Val(TextBox56.Text) < 0.01 Or Val(TextBox56.Text) > 0.99) And CheckBox30.Checked = True Then strMemo = strMemo & "59:Xtal Quality Dist,"
        If (Val(TextBox71.Text) < 0.01 Or Val(TextBox71.Text) > 0.99) And CheckBox34.Checked = True Then strMemo = strMemo & "60:Current Satulation,"
        ' The transmit-cable checks depend on CheckBox28, which the cable dialog below sets.
        If (Val(TextBox46.Text) < 0.01 Or Val(TextBox46.Text) > 99.99) And CheckBox28.Checked = True Then strMemo = strMemo & "61:Cable Length,"
        If (Val(TextBox47.Text) < -99.99 Or Val(TextBox47.Text) > 99.99) And CheckBox28.Checked = True Then strMemo = strMemo & "62:Cable Ref at Plsr,"
        If (Val(TextBox48.Text) < -99.99 Or Val(TextBox48.Text) > 99.99) And CheckBox28.Checked = True Then strMemo = strMemo & "63:Cable Ref at X,"
        If (Val(TextBox49.Text) < -99.99 Or Val(TextBox49.Text) > 99.99) And CheckBox29.Checked = True Then strMemo = strMemo & "64:CableR Ref at X,"
        If (Val(TextBox50.Text) < -99.99 Or Val(TextBox50.Text) > 99.99) And CheckBox29.Checked = True Then strMemo = strMemo & "64:CableR Ref at Plsr,"
        If (Val(TextBox51.Text) < 0.01 Or Val(TextBox51.Text) > 99.99) And CheckBox29.Checked = True Then strMemo = strMemo & "65:Cable Length,"

        ' Returns "No Problem" exactly when no check appended a code.
        CheckDataA = strMemo
    End Function

    ''' <summary>
    ''' Uses a lighter rule than CheckDataA, at least 2 samples per layer instead of 4, and returns
    ''' "OK" when no layer is short. For example, 100 samples per wave with a crystal thickness of
    ''' 0.015 gives 1.5 samples, which adds "A)too thin Xtal,". Messages after the first start with
    ''' vbCr, so without A the result begins with a line break.
    ''' </summary>
    Public Function CheckDataCaution() As String '--計算を行なって諸データが不足していないか
        Dim strMemo As String = ""
        CheckDataCaution = "OK"
        If NoOfDataOfOneWave * Val(TextBox3.Text) < 2 Then strMemo = "A)too thin Xtal,"
        ' Skips the delay and couplant layers under the same radio-button settings that CheckDataA
        ' uses for them.
        If RadioButton9.Checked = False And NoOfDataOfOneWave * Val(TextBox4.Text) < 2 Then strMemo = strMemo & vbCr & "B)too thin Delay,"
        If RadioButton9.Checked = False And RadioButton8.Checked = False And NoOfDataOfOneWave * Val(TextBox7.Text) < 2 Then strMemo = strMemo & vbCr & "C)too thin Couplant,"
        If CheckBox6.Checked = True And NoOfDataOfOneWave * Val(TextBox28.Text) < 2 Then strMemo = strMemo & vbCr & "D)too thin X'tal2,"
        If RadioButton9.Checked = False And CheckBox7.Checked = True And NoOfDataOfOneWave * Val(TextBox29.Text) < 2 Then strMemo = strMemo & vbCr & "E)too thin Delay2,"
        If RadioButton9.Checked = False And RadioButton8.Checked = False And CheckBox8.Checked = True And NoOfDataOfOneWave * Val(TextBox30.Text) < 2 Then strMemo = strMemo & vbCr & "F)too thin Couplant2,"
        If strMemo <> "" Then CheckDataCaution = strMemo & vbCr & "Please increse Resolution!"
    End Function

    Public Function CheckData() As Boolean
        Dim retBool As Boolean = True
        Dim retString As String = CheckDataA()
        If retString <> "No Problem" Then
            retBool = False
            ' Shows the failing codes only in debug mode; in normal mode the caller sees just
            ' False.
            If isDebug = True Then MsgBox("Data Invalid #= " & retString, MsgBoxStyle.OkOnly, "Caution")
        End If
        Return retBool
    End Function

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        If bStartUpFlg = True Then Exit Sub
        Dim oldBuf As String = TextBox46.Text & " : " & TextBox47.Text & " : " & TextBox48.Text
        ' The dialog opens with the current three values joined by " : ".
        Dim sBuf As String = InputBox("Please input X'mit.Cable Data as" & vbLf & " delay: rs : rt" & vbLf & "rs= refrection at Source" & vbLf & "rt=refrection at Transducer" & vbLf & "50ohm1m==4.7nS", "X'mit Cable", oldBuf)
        ' Cancel returns an empty string and changes nothing.
        If (Len(sBuf) = 0) Then Exit Sub
        ' A ":" is appended before each search so that a field without a separator takes the rest
        ' of the text. For example, "4.7:0.2" leaves an empty third field, which fails IsNumeric,
        ' so the handler exits without a message.
        Dim sValue1 As String = Mid(sBuf, 1, InStr(sBuf & ":", ":") - 1)
        sBuf = Mid(sBuf, InStr(sBuf & ":", ":") + 1)
        Dim sValue2 As String = Mid(sBuf, 1, InStr(sBuf & ":", ":") - 1)
        sBuf = Mid(sBuf, InStr(sBuf & ":", ":") + 1)
        If IsNumeric(sValue1) = True And IsNumeric(sValue2) = True And IsNumeric(sBuf) = True Then
            ' Both reflection values must be strictly between -1 and 1; the delay has no range
            ' check here.
            If Math.Abs(Val(sValue2)) >= 1 Or Math.Abs(Val(sBuf)) >= 1 Then
                MsgBox("-1 < [Refrect values] <1  !", MsgBoxStyle.Exclamation, "caution")
                Exit Sub
            End If
            oldBuf = Trim(sValue1) & ":" & Trim(sValue2) & ":" & Trim(sBuf)
            ' Raising the flag makes the guarded handlers return early while the three boxes and
            ' the checkboxes are set. Only after the flag is cleared does a single CalcAndDisp
            ' run.
            bStartUpFlg = True
            TextBox46.Text = Trim(sValue1)
            TextBox47.Text = Trim(sValue2)
            TextBox48.Text = Trim(sBuf)
            ' The Yes/No question is asked either way, and the answer sets the menu check.
            If ToolStripMenuItem19.Checked = True Then
                If MsgBox("Use X'mit Cable?", MsgBoxStyle.YesNo, "select") = vbNo Then ToolStripMenuItem19.Checked = False
            Else
                If MsgBox("Use X'mit Cable?", MsgBoxStyle.YesNo, "select") = vbYes Then ToolStripMenuItem19.Checked = True
            End If
            ' CheckBox28 mirrors the menu check and turns on the cable range checks in CheckDataA.
            If ToolStripMenuItem19.Checked = True Then
                CheckBox28.Checked = True
            Else
                CheckBox28.Checked = False
            End If
            bStartUpFlg = False
            CalcAndDisp()
        End If
    End Sub

End Class
