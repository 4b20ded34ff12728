' Builds a sampled source waveform in XX, turns it into XCR through an optional decaying-echo sum
' and a first-order lag whose coefficient can change per sample, and records per-stage peak values
' while sweeping a thickness. Every array is processed over NoOfDataOfOneWave samples per wave
' times a wave count read from TextBox15. CalcZoCo reads XX, so CalcSource must run before it;
' ThvsPeek calls them in that order, then the other stage routines, and then CalcPeeks to store
' each stage's max and min at the sweep index. The Disp routines only plot what the Calc routines
' left in the arrays. bStartUpFlg is set while a sweep runs, and Button3_Click and ThvsPeek return
' early while it is set.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in three stages. XXX becomes XX, either copied or summed with delayed echoes. Then
    ''' XCR(i) = XCR(i-1) + (XXX(i) - XCR(i-1)) * (1 - coef) is applied, with coef chosen per sample
    ''' by the mode. Last come an optional peak stretch and an optional slew limit. XCR(0) is left
    ''' at 0 as the lag's starting value.
    ''' </summary>
    Public Sub CalcZoCo() 'Calculates Ro-Co Integ Result
        Dim i As Integer
        Dim Coef_ExpLag As Double
        Dim ZoOneIntegParSec As Double
        Dim CoOneIntegParSec As Double
        Dim Zo_L4_Integ_Time As Integer
        Dim Zo_l As Integer
        Dim Co_l As Integer

        Dim DelayAutoMW As Double

        Dim ZO_Width As Integer
        Dim iz As Integer

        ZO_Width = Val(TextBox15.Text)
        DelayAutoMW = Val(TextBox37.Text)

        ' Must be cleared because the echo loop adds into XXX with += rather than assigning.
        Array.Clear(XXX, 0, NoOfDataOfOneWave * ZO_Width)
        If CheckBox28.Checked = True Then
            Dim ii As Integer

            Dim iDly As Integer
            Dim DrsPW As Double
            Dim DrsX As Double
            ' TextBox46 is in waves. Example: N=64 and 0.5 give iDly=32, so echo 1 starts at i=64.
            iDly = Val(TextBox46.Text) * NoOfDataOfOneWave
            DrsPW = Val(TextBox47.Text)
            DrsX = Val(TextBox48.Text)

            ' TextBox26 counts the terms, including the direct signal, so 0 leaves XXX all zero.
            ' Example: DrsPW*DrsX=0.5 with 3 terms gives weights 1, 0.5 and 0.25.
            For iz = 0 To CInt(Val(TextBox26.Text)) - 1
                For i = 0 To CInt(NoOfDataOfOneWave * ZO_Width) - 1
                    ' Echo iz arrives 2*iz*iDly samples late, after iz round trips, and is scaled
                    ' by (DrsPW*DrsX)^iz. iz=0 is the direct signal with weight 1.
                    ii = i - iz * 2 * iDly
                    If ii >= 0 Then
                        XXX(i) += XX(ii) * Math.Pow(DrsPW * DrsX, iz)
                    End If
                Next
            Next


        Else
            Array.Copy(XX, XXX, CInt(NoOfDataOfOneWave * ZO_Width))
        End If


        ' Per-sample lag coefficient from a time constant given in waves: exp(-1/(T*N)).
        Coef_ExpLag = Math.Exp(-1.0# / Val(TextBox13.Text) / NoOfDataOfOneWave)

        ' When CheckBox46 is off, both coefficients are equal, and the half-wave switching below
        ' then changes nothing.
        If CheckBox46.Checked = True Then
            CoOneIntegParSec = Math.Exp(-1.0# / Val(TextBox59.Text) / NoOfDataOfOneWave)
        Else
            CoOneIntegParSec = Coef_ExpLag
        End If
        ' Used only in the gated branch, for samples outside the integration window.
        ZoOneIntegParSec = Math.Exp(-1.0# / Val(TextBox81.Text) / NoOfDataOfOneWave)


        ' Window length in samples. TextBox17 is also the PulseWidth in CalcSource.
        Zo_L4_Integ_Time = NoOfDataOfOneWave * Val(TextBox17.Text)


        ' Floored to whole samples and kept at 2 or more.
        Zo_l = Int(Val(TextBox74.Text) * NoOfDataOfOneWave)
        If Zo_l < 2 Then
            Zo_l = 2
        End If

        ' The whole 32768 buffer is cleared, so samples beyond the processed length read as zero
        ' in CalcPeeks and DispZoCo.
        Array.Clear(XCR, 0, 32768)
        ' Start offset in samples. It is read from the same TextBox25 as delay_LO in CalcSource,
        ' so the gating lines up with where the source begins.
        Co_l = Int(Val(TextBox25.Text) * NoOfDataOfOneWave)

        If CheckBox40.Checked = True Then


            ' These radio buttons select SPIKE and STEP in CalcSource. The lag runs until
            ' Zo_l+Co_l, and after that the last value is held flat.
            If RadioButton1.Checked = True Or RadioButton4.Checked = True Then
                For i = 1 To CInt(NoOfDataOfOneWave * ZO_Width) - 1
                    If i < Zo_l + Co_l Then
                        XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - Coef_ExpLag)
                    Else
                        XCR(i) = XCR(i - 1) 'No integration after Co_l
                    End If
                Next
            Else
                For i = 1 To CInt(NoOfDataOfOneWave * ZO_Width) - 1

                    ' Inside the window, the offset from Co_l modulo half a wave is at most Zo_l,
                    ' and the offset is no more than Zo_L4_Integ_Time. VB Mod keeps the dividend's
                    ' sign, so samples before Co_l give a remainder of 0 or below and count as
                    ' inside. Example: N=64, Co_l=0, Zo_l=8: i=5 is inside, i=20 is outside (20
                    ' mod 32), and i=35 is inside (remainder 3).
                    If ((i - Co_l) Mod (NoOfDataOfOneWave / 2) <= Zo_l) And (i - Co_l <= Zo_L4_Integ_Time) Then
                        ' The first half of each wave uses Coef_ExpLag and the second half uses
                        ' CoOneIntegParSec. Example: with N=64 and Co_l=0, i=10 takes the first
                        ' and i=40 the second.
                        If (i - Co_l) Mod NoOfDataOfOneWave < NoOfDataOfOneWave / 2 Then
                            XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - Coef_ExpLag)
                        Else
                            XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - CoOneIntegParSec)
                        End If

                    Else

                        ' Outside the window, the lag runs with its own time constant from
                        ' TextBox81.
                        XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - ZoOneIntegParSec)
                    End If


                Next
            End If
        Else

            ' This radio button selects SQUARE in CalcSource. The coefficient switches once,
            ' DelayAutoMW waves after Co_l. Example: N=64, Co_l=32, DelayAutoMW=2: i<160 uses
            ' Coef_ExpLag.
            If RadioButton3.Checked = True Then

                For i = 1 To CInt(NoOfDataOfOneWave * ZO_Width) - 1

                    If (i - Co_l < NoOfDataOfOneWave * DelayAutoMW) Then
                        XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - Coef_ExpLag)
                    Else
                        XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - CoOneIntegParSec)
                    End If
                Next

            ElseIf RadioButton5.Checked = True Then

                ' This radio button selects BURST. The coefficient alternates per half wave as
                ' above, but with no gating.
                For i = 1 To CInt(NoOfDataOfOneWave * ZO_Width) - 1
                    If (i - Co_l) Mod NoOfDataOfOneWave < NoOfDataOfOneWave / 2 Then
                        XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - Coef_ExpLag)

                    Else
                        XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - CoOneIntegParSec)
                    End If
                Next

            Else

                ' Any other source uses a single coefficient throughout.
                For i = 1 To CInt(NoOfDataOfOneWave * ZO_Width) - 1
                    XCR(i) = XCR(i - 1) + (XXX(i) - XCR(i - 1)) * (1.0# - Coef_ExpLag)
                Next

            End If
        End If


        ' For SPIKE only, this finds up to six local maxima of |XCR| and widens each into a flat
        ' run. For the other sources, CalcSource uses the same checkbox and TextBox24 as a dead
        ' zone.
        If CheckBox33.Checked = True Then

            Dim upCnt As Integer = 0
            Dim IUP(5) As Integer
            Dim i2 As Integer
            ' Rounded to whole samples. Example: 0.25 with N=64 gives Lam=16.
            Dim Lam As Integer = Val(TextBox24.Text) * CInt(NoOfDataOfOneWave)
            If RadioButton1.Checked = True And Val(TextBox24.Text) <> 0 Then
                For i = 1 To CInt(NoOfDataOfOneWave * ZO_Width) - 2
                    ' The comparisons are strict, so a peak whose top spans two equal samples is
                    ' not detected.
                    If Math.Abs(XCR(i - 1)) < Math.Abs(XCR(i)) And Math.Abs(XCR(i)) > Math.Abs(XCR(i + 1)) Then
                        IUP(upCnt) = i
                        upCnt = upCnt + 1
                        If upCnt = 6 Then Exit For
                    End If


                Next i
                ' Peaks are handled last to first, so shifting the tail after one peak never moves
                ' the stored index of a peak still to be handled.
                For i = upCnt - 1 To 0 Step -1
                    ' Copies downward so that no sample is overwritten before it is read. Samples
                    ' pushed past the processed length are dropped.
                    For i2 = CInt(NoOfDataOfOneWave * ZO_Width) - 1 - Lam To IUP(i) Step -1

                        XCR(i2 + Lam) = XCR(i2)

                    Next i2
                    ' Writes a plateau of Lam+1 samples. Example: a peak at 100 with Lam=16 fills
                    ' 100..116 with XCR(100), and the old XCR(101) now sits at 117.
                    For i2 = IUP(i) To IUP(i) + Lam
                        XCR(i2) = XCR(IUP(i))

                    Next i2
                Next i
            End If
        End If
        ' A slew limit. The largest single-step change in XCR sets the scale, and TextBox69 and
        ' TextBox70 give the allowed fall and rise as multiples of it.
        If CheckBox34.Checked = True Then
            Dim deltaX, VOC, VOD As Double
            ' Passing length-2 as n still covers the last sample, because CalcPeekSlope reads
            ' X(n+1).
            deltaX = CalcPeekSlope(XCR, 0, CInt(NoOfDataOfOneWave * ZO_Width) - 2)
            ' XXX keeps the unlimited curve as a reference while XCR is rewritten in place. After
            ' this, XXX no longer holds the echo-summed source.
            Array.Copy(XCR, XXX, CInt(NoOfDataOfOneWave * ZO_Width))
            ' Example: deltaX=0.2 and TextBox69=-0.5 give VOC=-0.1, so a drop of 0.3 becomes a
            ' drop of 0.1.
            VOC = Val(TextBox69.Text) * deltaX
            VOD = Val(TextBox70.Text) * deltaX
            ' XCR(0) is kept as the anchor, and every later sample is rebuilt from the step before
            ' it.
            For i = 0 To CInt(NoOfDataOfOneWave * ZO_Width) - 2
                If XXX(i + 1) < XXX(i) Then
                    ' VOC is compared with a negative difference, so it limits falls. VOD limits
                    ' rises. Because the output builds on XCR(i), a clipped step leaves a lasting
                    ' offset.
                    If XXX(i + 1) - XXX(i) < VOC Then
                        XCR(i + 1) = XCR(i) + VOC
                    Else
                        XCR(i + 1) = XCR(i) + XXX(i + 1) - XXX(i)
                    End If
                ElseIf XXX(i + 1) - XXX(i) > VOD Then
                    XCR(i + 1) = XCR(i) + VOD
                Else
                    XCR(i + 1) = XCR(i) + XXX(i + 1) - XXX(i)
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Returns the largest absolute difference between neighbouring samples over X(m)..X(n+1). It
    ''' returns 0 when m&gt;n, and the caller must ensure n+1 is within bounds.
    ''' </summary>
    Private Function CalcPeekSlope(ByVal X() As Double, ByVal m As Integer, ByVal n As Integer) As Double
        Dim i As Integer
        Dim D, DD As Double
        D = 0
        For i = m To n
            DD = X(i + 1) - X(i)
            If D < Math.Abs(DD) Then
                D = Math.Abs(DD)
            End If
        Next i
        CalcPeekSlope = D

    End Function

    ''' <summary>
    ''' Plots XCR in PictureBox2, scaled to the max and min that calcMaxMin writes into S_max and
    ''' S_min.
    ''' </summary>
    Private Sub DispZoCo()
        Dim S_max As String
        Dim S_min As String
        S_max = Me.S_max
        S_min = Me.S_min
        Dim ZoWidth As Integer
        ZoWidth = Val(TextBox15.Text)

        Dim LABEL As String

        LABEL = "after Ro*Co Integ."
        ' CheckBox5 suppresses graph labels, here and in DispSource.
        If CheckBox5.Checked = True Then LABEL = ""

        ' Both branches do the same thing: clear unless CheckBox14 is checked, which lets the new
        ' curve draw over the old one.
        If isDebug = True And isForcedGraphBackColor = False Then
            If CheckBox14.Checked = False Then DrawDataCLEAR(PictureBox2, Pic2BackColor)
        Else
            If CheckBox14.Checked = False Then DrawDataCLEAR(PictureBox2, Pic2BackColor)
        End If


        ' The scale comes from the full buffer by default. The menu item narrows it to the drawn
        ' span.
        Functions1.calcMaxMin(XCR, 32768, S_max, S_min) 'Zoマルチリターン、全体の最大値、最小値を取る -> SMAX, SMIN
        If ToolStripMenuItem19.Checked = True Then
            Functions1.calcMaxMin(XCR, NoOfDataOfOneWave * ZoWidth, S_max, S_min)
        End If
        ' A curve that is entirely zero is not drawn, because it would give a zero vertical span.
        If S_max <> 0 Or S_min <> 0 Then

            DrawData(PictureBox2, XCR, 0, NoOfDataOfOneWave * ZoWidth, NoOfDataOfOneWave, cForeColor, S_max, S_min, LABEL, 0, LargeScalePitch, Color.LightGray)

        End If

    End Sub

    ''' <summary>
    ''' Builds a throwaway Graph on the picture box only to fill its background.
    ''' </summary>
    Sub DrawDataCLEAR(ByRef pic As PictureBox, ByVal cl As Color)
        Dim g As New Graph(pic, 0, 10, 0, 10, 1, 1)
        g.Clear(cl)

    End Sub
    ''' <summary>
    ''' Picks the waveform type from the radio buttons, fills XX with it, or takes it from XEXT, and
    ''' then applies the optional hold, dead zone and running sum.
    ''' </summary>
    Public Sub CalcSource() 'Calculates Source (XX array)
        Dim sType As String
        Dim funTemp As Double
        Dim ADummy(32768) As Double

        Dim PulseWidth As Double
        Dim NoOfWaves As Double
        Dim SumVal As Double
        Dim i As Integer
        ' SPIKE is the default when no listed radio button is checked.
        sType = "SPIKE"

        funTemp = Val(TextBox71.Text)
        If RadioButton1.Checked = True Then
            sType = "SPIKE"
        ElseIf RadioButton33.Checked = True Then
            sType = "TRIANGLE"

        ElseIf RadioButton22.Checked = True Then
            ' CheckBox48 selects the P2 variants of the burst PM, cos, burst and sin sources.
            If CheckBox48.Checked = True Then
                sType = "P2EXTBURSTPM"
            Else
                sType = "BURSTPM"
            End If
        ElseIf RadioButton3.Checked = True Then
            sType = "SQUARE"
        ElseIf RadioButton4.Checked = True Then
            sType = "STEP"
        ElseIf RadioButton2.Checked = True Then
            If CheckBox48.Checked = True Then
                sType = "P2EXPCOS"
            Else
                sType = "COS"
            End If
        ElseIf RadioButton5.Checked = True Then
            If CheckBox48.Checked = True Then
                sType = "P2EXPBURST"
            Else
                sType = "BURST"
            End If

        ElseIf RadioButton6.Checked = True Then
            sType = "EXT"
        ElseIf RadioButton10.Checked = True Then
            sType = "EXPSIN"
        ElseIf RadioButton11.Checked = True Then
            sType = "GAUSIANSIN"
        ElseIf RadioButton12.Checked = True Then
            sType = "CHIRPSIN"

        ElseIf RadioButton13.Checked = True Then

            sType = "CHIRPSQR"
        ElseIf RadioButton14.Checked = True Then
            If CheckBox48.Checked = True Then
                sType = "P2EXPSIN"
            Else
                sType = "SIN"
            End If
        ElseIf RadioButton15.Checked = True Then
            sType = "WHITE"
        ElseIf RadioButton16.Checked = True Then
            sType = "PINK"
        End If
        ' Stored for the graph label in DispSource.
        sFuncType = sType
        PulseWidth = Val(TextBox17.Text)
        NoOfWaves = Val(TextBox15.Text)
        Dim X0 As Double
        X0 = Val(TextBox16.Text)

        X0 = Math.Exp(Math.Log(X0))
        ' Clears only the processed span. FuncGenerate and the EXT copy then fill it.
        Array.Clear(XX, 0, NoOfDataOfOneWave * NoOfWaves)

        Dim TimeWidth As Double
        TimeWidth = Val(TextBox25.Text) * NoOfDataOfOneWave
        Dim freq As Double
        freq = Val(TextBox31.Text)
        Dim Period As Double
        Period = Val(TextBox32.Text)
        Dim BuLength As Double
        BuLength = Val(TextBox37.Text)

        Dim delay_LO As Integer
        ' Start offset in samples.
        delay_LO = Val(TextBox25.Text) * CInt(NoOfDataOfOneWave)

        ' Shifts XEXT left by delay_LO and pads the tail with the last copied sample. Example:
        ' N=64, 4 waves, delay 32: XX(0..223)=XEXT(32..255), and XX(224..255)=XX(223).
        If sType = "EXT" Then
            For i = 0 To CInt(NoOfDataOfOneWave * NoOfWaves) - 1 - delay_LO
                XX(i) = XEXT(i + delay_LO)
            Next
            For i = CInt(NoOfDataOfOneWave * NoOfWaves) - delay_LO To CInt(NoOfDataOfOneWave * NoOfWaves) - 1
                XX(i) = XX(CInt(NoOfDataOfOneWave * NoOfWaves) - 1 - delay_LO)
            Next
        Else
            FuncGenerate(sType, maxdata, TimeWidth, PulseWidth, X0, 0#, 0#, 0#, XX, NoOfDataOfOneWave * Val(TextBox84.Text), freq, Period, BuLength, funTemp, CheckBox38.Checked)
        End If
        ' Records the peaks before the hold, dead-zone and summing steps below change XX.
        Functions1.calcMaxMin(XX, 32768, Old_Max_XX, Old_Min_XX)

        ' Holds the level at the pulse end through the end of the span. SPIKE, BURSTPM, WHITE and
        ' PINK are excluded, but P2EXTBURSTPM is not.
        If CheckBox24.Checked And sType <> "SPIKE" And sType <> "BURSTPM" And sType <> "WHITE" And sType <> "PINK" Then
            Dim dd As Integer
            ' End of the pulse in samples.
            dd = TimeWidth + PulseWidth * NoOfDataOfOneWave
            For i = dd To CInt(NoOfDataOfOneWave * NoOfWaves) - 1
                XX(i) = XX(dd - 1)
            Next
        End If
        If CheckBox33.Checked = True Then
            If RadioButton1.Checked = False And Val(TextBox24.Text) <> 0 Then

                Dim MaxSource As Double, MinSource As Double
                Functions1.calcMaxMin(XX, NoOfDataOfOneWave * NoOfWaves, MaxSource, MinSource)
                Dim Limit As Double
                ' The fraction is capped at 0.99, and the cap is written back into the box.
                If Val(TextBox24.Text) > 0.99 Then
                    TextBox24.Text = "0.99"
                End If
                ' Dead zone: values within ±Limit become 0, and larger ones move toward zero by
                ' Limit, so the waveform stays continuous.
                Limit = Val(TextBox24.Text) * Math.Max(Math.Abs(MaxSource), Math.Abs(MinSource))

                ' Example: max 2, min -1 and fraction 0.25 give Limit=0.5. Then 1.2 becomes 0.7,
                ' 0.3 becomes 0, and -0.8 becomes -0.3.
                For i = 0 To CInt(NoOfDataOfOneWave * NoOfWaves) - 1
                    If XX(i) < -Limit Then
                        XX(i) += Limit
                    ElseIf XX(i) > Limit Then
                        XX(i) -= Limit
                    Else
                        XX(i) = 0
                    End If

                Next i
            End If
        End If
        ' A running sum: each XX(i) becomes the total of the original XX(0..i).
        If CheckBox37.Checked = True Then
            SumVal = 0
            For i = 0 To CInt(NoOfDataOfOneWave * NoOfWaves) - 1
                SumVal += XX(i)
                XX(i) = SumVal
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Plots XX in PictureBox6 in receive-only mode and in PictureBox1 otherwise. It also stores
    ''' the max and min in S_max and S_min.
    ''' </summary>
    Private Sub DispSource()

        Dim SMAX As Double
        Dim SMIN As Double
        Dim NoOfWaves As Integer
        NoOfWaves = Val(TextBox15.Text)
        Dim GraphLabel As String

        GraphLabel = "Source=" + sFuncType
        If CheckBox5.Checked = True Then GraphLabel = ""
        Functions1.calcMaxMin(XX, NoOfDataOfOneWave * NoOfWaves, SMAX, SMIN)

        S_min = SMIN
        S_max = SMAX

        If ReceveOnlyToolStripMenuItem.Checked = True Then
            If isDebug = True And isForcedGraphBackColor = False Then
                If CheckBox14.Checked = False Then DrawDataCLEAR(PictureBox6, Pic1BackColor)
            Else
                If CheckBox14.Checked = False Then DrawDataCLEAR(PictureBox6, Pic1BackColor)
            End If
            If SMAX <> 0 Or SMIN <> 0 Then

                DrawData(PictureBox6, XX, 0, NoOfDataOfOneWave * NoOfWaves, NoOfDataOfOneWave, cForeColor, SMAX, SMIN, GraphLabel, 0, LargeScalePitch, Color.LightGray)
            End If
        Else
            If isDebug = True And isForcedGraphBackColor = False Then
                If CheckBox14.Checked = False Then DrawDataCLEAR(PictureBox1, Pic1BackColor)
            Else
                If CheckBox14.Checked = False Then DrawDataCLEAR(PictureBox1, Pic1BackColor)
            End If
            If SMAX <> 0 Or SMIN <> 0 Then

                DrawData(PictureBox1, XX, 0, NoOfDataOfOneWave * NoOfWaves, NoOfDataOfOneWave, cForeColor, SMAX, SMIN, GraphLabel, 0, LargeScalePitch, Color.LightGray)
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Starts the system calculator and appends its process id, in hex, to the window title.
        Process1 = System.Diagnostics.Process.Start("Calc.exe")
        Me.Text = Me.Text & String.Format(" Calc ID={0:X}", Process1.Id)

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If bStartUpFlg = True Then Exit Sub
        Call ThvsPeek()
    End Sub

    ''' <summary>
    ''' Steps the delay thickness (CheckBox10) or the couplant thickness from 1 to iCurveDotNumber-1
    ''' units of 1/iCurveOneLamda wavelength. For each step it reruns the thickness-dependent stages
    ''' and stores their peaks, then plots them and restores the inputs.
    ''' </summary>
    Private Sub ThvsPeek()
        If bStartUpFlg = True Then Exit Sub

        If CheckBox10.Checked = True And RadioButton9.Checked = True Then
            MsgBox("Please use Delay", MsgBoxStyle.OkOnly, "caution")
            Exit Sub
        End If
        If CheckBox10.Checked = False And RadioButton7.Checked = False Then
            MsgBox("Please use Couplant", MsgBoxStyle.OkOnly, "caution")
            Exit Sub
        End If
        Button3.BackColor = Color.Yellow
        Me.Cursor = Cursors.WaitCursor
        bStartUpFlg = True

        ' The user's values are saved here and put back after the sweep.
        Dim StartVal As String
        Dim EndVal As String
        If CheckBox10.Checked = True Then
            TextBox4.BackColor = Color.Yellow
            StartVal = TextBox4.Text
            EndVal = TextBox29.Text

            sPeekType = "Thickness change of Delay"
        Else
            StartVal = TextBox7.Text
            EndVal = TextBox30.Text
            TextBox7.BackColor = Color.Yellow

            sPeekType = "Thickness change of Coup-lant"
        End If
        Dim iWidth As Integer
        Dim i As Integer
        iWidth = Val(TextBox15.Text)
        ' These stages run once, before the loop. Only the Calc calls inside the loop are repeated
        ' for each thickness.
        Call CalcSource()
        Call CalcZoCo()
        Call CalcIntPress() 'CalcTransmitteredPress of interface
        Call CalcOutputPress() 'CalcTransmitteredPress of surface of delay line to couplant
        Dim j As Integer
        For i = 1 To iCurveDotNumber - 1
            bStartUpFlg = True
            If CheckBox10.Checked = True Then
                ' Thickness in wavelengths.
                TextBox4.Text = Format(i / iCurveOneLamda, "0.00")
                TextBox29.Text = TextBox4.Text
                Label19.Text = "Th=" + TextBox4.Text
                TextBox4.Refresh()
                TextBox29.Refresh()
            Else

                TextBox7.Text = Format(i / iCurveOneLamda, "0.00")
                Label19.Text = "Th=" + TextBox7.Text
                TextBox30.Text = TextBox7.Text
                TextBox7.Refresh()
                TextBox30.Refresh()
            End If

            ' In receive-only mode, the couplant output is the source itself.
            If ReceveOnlyToolStripMenuItem.Checked = True Then
                For j = 0 To NoOfDataOfOneWave * iWidth - 1
                    XCO(j) = XX(j)
                Next
            Else
                CalcDelayOutput()
                CalcCouplantOutput() 'CalcTransmitteredPress of surface of delay line to couplant
            End If

            CalcCouplantInput()

            CalcDelayInput() 'CalcTransmitteredPress of interface on delay line
            CalcXtalInput()
            CalcXtalInternal()
            CalcAmpInput()

            ' Stores this step's peaks at index i. The loop starts at 1, so index 0 is never
            ' filled here.
            Call CalcPeeks(i)
            If CheckBox15.Checked = True Then
                DispDelayOutput()
                DispCouplantOutput()
                DispDelayInput()
                DispXtalInput("")
                DispXtalInternal("")

                DispAmpInput()
            End If

        Next i
        Call DrawPeek1()
        Call DrawPeek2()

        ' Restores the highlighted box's background and the saved start and end values.
        If CheckBox10.Checked = True Then
            If RadioButton9.Checked = True Then
                TextBox4.BackColor = Me.DefaultBackColor
            Else
                TextBox4.BackColor = Color.White
            End If
            TextBox4.Text = StartVal

            TextBox29.Text = EndVal

        Else
            If RadioButton7.Checked = True Then
                TextBox7.BackColor = Color.White
            Else
                TextBox7.BackColor = Me.DefaultBackColor
            End If
            TextBox7.Text = StartVal
            TextBox30.Text = EndVal
        End If
        Me.Cursor = Cursors.Default
        Button3.BackColor = Me.DefaultBackColor
        bStartUpFlg = False

    End Sub

    ''' <summary>
    ''' Plots PP and NP over indices 1..N-1, as lines or as bars from zero. M indices span one
    ''' wavelength, and it sets the tick spacing and label spacing.
    ''' </summary>
    Sub DrawPeek(ByRef pic As PictureBox, ByRef PP() As Double, ByRef NP() As Double, ByVal N As Integer, ByVal M As Integer, ByVal cP As Color, ByVal cN As Color, ByVal Type As String, ByVal LOG_LIN As String, ByVal Max As Double, _
    ByVal Min As Double, ByVal GraphLabel As String)

        Dim Demi As Integer
        Dim i As Double
        Dim j As Integer
        ' Min is forced to 0 or below so the zero axis stays on the plot.
        If Min > 0 Then Min = 0
        Dim g As New Graph(pic, 0, N - 1, CSng(Min), CSng(Max), 20, 20)
        If LOG_LIN = "LOG" Then
            ' The LOG grid draws one line per whole unit from 1 up to Max.
            For j = 1 To CInt(Fix(Max))
                g.Line(0, j, N, j, Color.LightGray, 1)
            Next j
        Else

            ' Grid lines at quarter steps of the span, counted up from Min.
            For i = Min + (Max - Min) / 4.0# To Max Step (Max - Min) / 4.0#
                g.Line(0, i, N, i, Color.LightGray, 1)
            Next i
        End If
        ' A long tick every M indices and a short tick every M/4. M/4 is a Double, so the short
        ' ticks appear only where the division is exact.
        For j = 1 To N - 1
            If j Mod M = 0 Then
                g.Line(j, -(Max - Min) / 40.0#, j, 0, Color.Red, 1)
            ElseIf j Mod (M / 4.0#) = 0 Then
                g.Line(j, -(Max - Min) / 80.0#, j, 0, Color.Red, 1)
            End If
        Next j
        g.Axis(0, N - 1, Min, Max, Color.Black, 1, "T")
        If Type = "LINE" Then
            ' Index 0 is never plotted, which matches the sweep leaving index 0 unfilled.
            g.PutAPoint(1, PP(1), cP, 1)
            For j = 1 To N - 2
                g.Line(j, PP(j), j + 1, PP(j + 1), cP, 1)
            Next j

            g.PutAPoint(1, NP(1), cN, 1)
            For j = 1 To N - 2
                g.Line(j, NP(j), j + 1, NP(j + 1), cN, 1)
            Next j
        Else
            For j = 1 To N - 1

                g.Line(j, 0, j, PP(j), cP, 1)
            Next j
            For j = 1 To N - 1

                g.Line(j, 0, j, NP(j), cN, 1)
            Next j
        End If
        ' Roughly one label per 40 px.
        Demi = CInt(Fix(pic.Width / 40.0#))

        ' The label step is a multiple of M, chosen so the labels fit. Example: width 400 allows
        ' 10 labels; with N=201 and M=20, N/M=10.05, so the second test gives Demi=40.
        If Demi > N / M Then
            Demi = M
        ElseIf Demi > N / M / 2 Then
            Demi = 2 * M
        ElseIf Demi > N / M / 3 Then
            Demi = 3 * M
        ElseIf Demi > N / M / 4 Then
            Demi = 4 * M
        Else
            Demi = 5 * M
        End If
        If pic.Width / N * M > 14 Then
            g.Drawtext("0", -5, 0, Color.Green, 12, "TC", 0, 3)
        End If
        If LOG_LIN = "LINEAR" Then
            g.Drawtext("to", M, 0, Color.Green, 12, "TC", 0, 3)
            For j = 0 To N Step Demi
                ' Labels fall only on indices that are multiples of M and greater than M. They
                ' show the wavelength count, with "to" appended.
                If j Mod M = 0 And j > M Then g.Drawtext(Trim(Str(j / M)) + "to", j, 0, Color.Red, 12, "TC", 0, 4)
            Next j
            g.Drawtext(GraphLabel, N - 1, 0, cP, 8, "TR", 0, 20)

        Else 'Log
            Dim temp As String
            ' The LOG label is split at colons. The first field goes at the right, the second is
            ' shown as "Z=..." at the left, the third goes at the right, and the rest is centred.
            ' The label needs at least three colons.
            temp = Mid(GraphLabel, 1, InStr(GraphLabel, ":") - 1)
            GraphLabel = Mid(GraphLabel, InStr(GraphLabel, ":") + 1)

            g.Drawtext(temp, N - 3, 0, cP, 8, "TR", 0, 20)
            temp = Mid(GraphLabel, 1, InStr(GraphLabel, ":") - 1)
            GraphLabel = Mid(GraphLabel, InStr(GraphLabel, ":") + 1)

            g.Drawtext("Z=" + temp, 0, 0, cP, 8, "TC", 0, 20)
            temp = Mid(GraphLabel, 1, InStr(GraphLabel, ":") - 1)
            GraphLabel = Mid(GraphLabel, InStr(GraphLabel, ":") + 1)
            g.Drawtext(temp, N - 1, 0, cP, 8, "TR", 0, 20)
            g.Drawtext(GraphLabel, N / 2, 0, cP, 8, "TC", 0, 20)
        End If
    End Sub

    ''' <summary>
    ''' Stores the max and min of each stage array, over all 32768 samples, at index m of the
    ''' matching PP and NP arrays. bPeekCalced then marks the peak data as present.
    ''' </summary>
    Public Sub CalcPeeks(ByVal m As Integer) 'Calculates the Peeks

        Const NoOfDataOfCalcPeeks As Integer = 32768
        Functions1.calcMaxMin(XX, NoOfDataOfCalcPeeks, PPXX(m), NPXX(m))
        Functions1.calcMaxMin(XCR, NoOfDataOfCalcPeeks, PPXCR(m), NPXCR(m))
        Functions1.calcMaxMin(XIP, NoOfDataOfCalcPeeks, PPXIP(m), NPXIP(m))
        Functions1.calcMaxMin(XOP, NoOfDataOfCalcPeeks, PPXOP(m), NPXOP(m))
        Functions1.calcMaxMin(XDO, NoOfDataOfCalcPeeks, PPXDO(m), NPXDO(m))
        Functions1.calcMaxMin(XCO, NoOfDataOfCalcPeeks, PPXCO(m), NPXCO(m))
        Functions1.calcMaxMin(XCI, NoOfDataOfCalcPeeks, PPXCI(m), NPXCI(m))
        Functions1.calcMaxMin(XDI, NoOfDataOfCalcPeeks, PPXDI(m), NPXDI(m))
        Functions1.calcMaxMin(XXI, NoOfDataOfCalcPeeks, PPXXI(m), NPXXI(m))
        Functions1.calcMaxMin(XII, NoOfDataOfCalcPeeks, PPXII(m), NPXII(m))
        Call Functions1.calcMaxMin(XAI, NoOfDataOfCalcPeeks, PPXAI(m), NPXAI(m))

        bPeekCalced = True
    End Sub

End Class
