' Computes sampled waveforms passing through a delay layer and a couplant layer, and plots two of
' them. CalcDelayOutput turns XOP into XDO through CalcMinMout, CalcCouplantOutput turns XDO into
' the multiple-reflection train XCO, and CalcCouplantInput turns XCO (or XX) into XCI, so each
' must run after the one that fills its input. These work on the first NoOfDataOfOneWave times
' TextBox15 samples of shared arrays, take impedances, delays and model choices from form
' controls, and clear their output before accumulating into it. The display routines scale XDO or
' XCO from fresh or stored extremes.
Option Strict On
Option Explicit On
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    '2017/6/7 : Velocity Structureを導入して、深いクラックにも対応できるようにしてみる。
    '         : SkipノイズなしのTimeVaryingでは、後半でノイズがのる。その原因を同定する。
    '         : Skipが未導入。Mesh=Stepの場合には、機能する想定だったがだめ。上下送受信部にON-OFF 機能が未導入。
    'Wave Data File

    ''' <summary>
    ''' Builds the couplant input XCI from XCO, either by direct transmission or by convolving it
    ''' with a scattering kernel. XCO is read here, so it must already be filled, or be replaced
    ''' from XX when CheckBox22 is checked.
    ''' </summary>
    Sub CalcCouplantInput()
        'x0に入力があり、それが履歴をもって、伝搬していくことを表している。
        'yn(x0)→yn(xn)=yn,0(x0)+yn,1(x0)+・・・+yn,k(x0)
        Dim i, j, kmin1, k As Integer
        Dim Z1, Z2, Z3, Ro As Double
        Z1 = Val(TextBox11.Text)
        ' Z2 depends on the selected structure option. With RadioButton8 or RadioButton9, Z2
        ' equals Z1, so Ro is exactly 1. If none of the three is checked, Z2 stays 0 and Ro is 0.
        ' Example: Z1=1.5 and Z2=4.5 give Ro = 9/6 = 1.5.
        If RadioButton7.Checked Then
            If CheckBox31.Checked Then
                Z2 = Val(TextBox62.Text)  'deep front crack
            Else
                Z2 = Val(TextBox8.Text)   's-wave velocity
            End If
        ElseIf RadioButton8.Checked Then
            Z2 = Val(TextBox11.Text)
        ElseIf RadioButton9.Checked Then
            Z2 = Val(TextBox11.Text)
        End If
        ' Transmission ratio into the couplant. Z1+Z2 must not be 0.
        Ro = (2 * Z2) / (Z1 + Z2)
        '******************************************************************
        'y(n-1)(x-1)→yn(x0)
        Dim nDelayC As Integer = CInt(Val(TextBox45.Text) * NoOfDataOfOneWave) 'CDelay
        Dim nDelayS As Integer = CInt(Val(TextBox7.Text) * NoOfDataOfOneWave) 'sDelay
        '******************************************************************
        Dim NnC As Integer = CInt(Val(TextBox15.Text))  'Number of wall between Sensor and detected crack 
        ' XCI is cleared because every branch below adds into it with +=. The working length is
        ' NoOfDataOfOneWave*NnC samples, for example 200*3 = 600.
        Array.Clear(XCI, 0, CInt(NoOfDataOfOneWave * NnC))
        ' When checked, the first samples of XX overwrite XCO, so the kernels below act on XX
        ' instead of the reflection train built by CalcCouplantOutput.
        If CheckBox22.Checked Then
            Array.Copy(XX, XCO, CInt(NoOfDataOfOneWave * NnC))
        End If
        ' Checked selects a scattering kernel built from two delayed paths. Unchecked falls to the
        ' plain scaling at the end.
        If CheckBox13.Checked Then
            ' VolumeRatio is the success probability for the binomial kernel, and it scales the
            ' Poisson mean as kmax*VolumeRatio.
            VolumeRatio = 1 - Val(TextBox44.Text) 'yn-1(x-1)の重みは、１
            '       yn-1(x-1)の重みは、Ciであるので、yn(xi+1)の重みは、Ci-1である。
            '    yn(xn)=yn,0(x0)+yn,1(x0)+・・・+yn,k(x0)
            Dim ioutmax As Integer = CInt(Val(TextBox10.Text) * NoOfDataOfOneWave * Val(TextBox38.Text))
            ' These are the kernel lengths of the two paths in samples. The second path is also
            ' shifted by iDelay. Example: TextBox10=2, 100 samples per wave, TextBox38=0.5 and
            ' TextBox39=0.5 give ioutmax=100, iinmax=100 and iDelay=200.
            Dim iinmax As Integer = CInt(Val(TextBox10.Text) * NoOfDataOfOneWave * Val(TextBox39.Text))
            Dim iDelay As Integer = CInt(NoOfDataOfOneWave * Val(TextBox10.Text))
            ' etta splits the weight between the paths: the first gets (1-|etta|)*Ro and the
            ' second gets Ro*etta. A negative etta makes the second path subtract.
            Dim etta As Double = Val(TextBox41.Text)
            Dim kmax As Integer
            ' kmax is forced to at least 5 and written back to the textbox, so the display shows
            ' the value actually used.
            If Val(TextBox52.Text) < 5 Then
                TextBox52.Text = "5"
            End If
            kmax = CInt(Val(TextBox52.Text))
            Dim X, dum, Sum1 As Double : Sum1 = 0
            ' A first loop sums the unweighted distribution values into Sum1, and a second loop
            ' divides each weight by Sum1, so the first path's weights total (1-|etta|)*Ro.
            ' Example: with kmax=10 and ioutmax=100, kmin1=37 gives dum = Round(3.7) = 4.
            ' Math.Round rounds halves to even, so kmin1=25 gives Round(2.5) = 2. If every value
            ' is zero, Sum1 is 0 and the Double division yields NaN or Infinity.
            If RadioButton20.Checked Or RadioButton18.Checked Then
                'INPUT CRACK DATA IN
                For kmin1 = 0 To ioutmax - 1
                    ' Maps sample index 0..ioutmax-1 onto distribution index 0..kmax.
                    dum = Round(CDbl(kmax) * CDbl(kmin1) / ioutmax)
                    If RadioButton20.Checked Then
                        X = BinomialDistribution(kmax, dum, VolumeRatio)
                    Else
                        X = PoissonDistribution(kmax * VolumeRatio, dum)
                    End If
                    If X < 0 Then X = 0
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To ioutmax - 1
                    dum = Round(CDbl(kmax) * CDbl(kmin1) / ioutmax)
                    If RadioButton20.Checked Then
                        X = (1 - Abs(etta)) * Ro * BinomialDistribution(kmax, dum, VolumeRatio)
                    Else
                        X = (1 - Abs(etta)) * Ro * PoissonDistribution(VolumeRatio * kmax, dum)
                    End If
                    If X < 0 Then X = 0
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        ' Output sample i takes input from kmin1+nDelayC samples earlier. Example:
                        ' nDelayC=50, kmin1=10 and i=100 give j=40. Out-of-range j adds nothing,
                        ' so the first nDelayC samples of XCI get nothing from this path.
                        j = i - kmin1 - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j) / Sum1
                        End If
                    Next
                Next

                ' Sum1 is reset so that the second path is normalised over its own iinmax-sample
                ' kernel.
                Sum1 = 0
                For kmin1 = 0 To iinmax - 1
                    dum = Round(CDbl(kmax) * CDbl(kmin1) / iinmax) '2018/04/10 : 0 ⇒　-1,でエラー
                    If RadioButton20.Checked Then
                        X = BinomialDistribution(kmax, dum, VolumeRatio)
                    Else
                        X = PoissonDistribution(kmax * VolumeRatio, dum)
                    End If
                    If X < 0 Then X = 0
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To iinmax - 1
                    dum = Round(CDbl(kmax) * CDbl(kmin1) / iinmax)
                    If RadioButton20.Checked Then
                        X = Ro * etta * BinomialDistribution(kmax, dum, VolumeRatio)
                    Else
                        X = Ro * etta * PoissonDistribution(VolumeRatio * kmax, dum)
                    End If
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        ' The second path uses the same convolution, pushed a further iDelay
                        ' samples later.
                        j = i - kmin1 - iDelay - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j) / Sum1
                        End If
                    Next
                Next


            ElseIf RadioButton17.Checked Then
                ' In this branch and the two below, Sum1 leaves out the Ro and etta factors, so
                ' after the division the weights add up to (1-|etta|)*Ro and Ro*etta, as above.
                Sum1 = 0
                For kmin1 = 0 To ioutmax - 1
                    ' The weights are NormalDistribution values at each kmin1, with ioutmax/2 and
                    ' ioutmax as its other arguments, clipped at zero before use.
                    X = NormalDistribution(ioutmax / 2, ioutmax, kmin1)
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To ioutmax - 1
                    X = (1 - Abs(etta)) * Ro * NormalDistribution(ioutmax / 2, ioutmax, kmin1) / Sum1
                    If X < 0 Then X = 0
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        j = i - kmin1 - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j)
                        End If
                    Next
                Next

                Sum1 = 0
                For kmin1 = 0 To iinmax - 1
                    X = NormalDistribution(iinmax / 2, iinmax, kmin1)
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To iinmax - 1
                    X = Ro * etta * NormalDistribution(iinmax / 2, iinmax, kmin1) / Sum1

                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        j = i - kmin1 - iDelay - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j)
                        End If
                    Next
                Next

            ElseIf RadioButton19.Checked Then
                Sum1 = 0
                ' The kernel is x^2*exp(-x^2) with x = kmin1/ioutmax, taken over 3*ioutmax
                ' samples. It peaks at x=1 (kmin1 = ioutmax), and at the cut, x=3, it has fallen
                ' to about 0.3% of the peak. The 1/Sqrt(ioutmax) factor cancels in the
                ' normalisation.
                For kmin1 = 0 To 3 * ioutmax - 1
                    X = 1 / Sqrt(CDbl(ioutmax)) * (CDbl(kmin1) / ioutmax) ^ 2 * Exp(-(CDbl(kmin1) / ioutmax) ^ 2)
                    If X < 0 Then X = 0
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To 3 * ioutmax - 1
                    X = Ro * (1 - Abs(etta)) / Sqrt(CDbl(ioutmax)) * (CDbl(kmin1) / ioutmax) ^ 2 * Exp(-(CDbl(kmin1) / ioutmax) ^ 2) / Sum1
                    If X < 0 Then X = 0
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        j = i - kmin1 - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j)
                        End If
                    Next
                Next

                Sum1 = 0
                For kmin1 = 0 To 3 * iinmax - 1
                    X = 1 / Sqrt(CDbl(iinmax)) * (CDbl(kmin1) / iinmax) ^ 2 * Exp(-(CDbl(kmin1) / iinmax) ^ 2)
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To 3 * iinmax - 1
                    X = Ro * etta / Sqrt(CDbl(iinmax)) * (CDbl(kmin1) / iinmax) ^ 2 * Exp(-(CDbl(kmin1) / iinmax) ^ 2) / Sum1
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        j = i - kmin1 - iDelay - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j)
                        End If
                    Next
                Next

            ElseIf RadioButton21.Checked Then
                Sum1 = 0
                ' The kernel is x^4*exp(-x^2), which peaks at x = Sqrt(2), about 1.41*ioutmax
                ' samples in. At the x=3 cut it is still about 2% of the peak.
                For kmin1 = 0 To 3 * ioutmax - 1
                    X = 1 / ioutmax * (CDbl(kmin1) / ioutmax) ^ 2 * (CDbl(kmin1) / ioutmax) ^ 2 * Exp(-(CDbl(kmin1) / ioutmax) ^ 2)
                    If X < 0 Then X = 0
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To 3 * ioutmax - 1
                    X = Ro * (1 - Abs(etta)) / ioutmax * (CDbl(kmin1) / ioutmax) ^ 2 * (CDbl(kmin1) / ioutmax) ^ 2 * Exp(-(CDbl(kmin1) / ioutmax) ^ 2) / Sum1
                    If X < 0 Then X = 0
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        j = i - kmin1 - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j)
                        End If
                    Next
                Next

                Sum1 = 0
                For kmin1 = 0 To 3 * iinmax - 1
                    X = 1 / iinmax * (CDbl(kmin1) / iinmax) ^ 2 * (CDbl(kmin1) / iinmax) ^ 2 * Exp(-(CDbl(kmin1) / iinmax) ^ 2)
                    Sum1 = Sum1 + X
                Next
                For kmin1 = 0 To 3 * iinmax - 1
                    X = Ro * etta / iinmax * (CDbl(kmin1) / iinmax) ^ 2 * (CDbl(kmin1) / iinmax) ^ 2 * Exp(-(CDbl(kmin1) / iinmax) ^ 2) / Sum1
                    For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                        j = i - kmin1 - iDelay - nDelayC
                        If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                            XCI(i) = XCI(i) + X * XCO(j)
                        End If
                    Next
                Next

            End If

            ' Checked adds XCO unscaled and undelayed on top of the scattered sum, as a direct
            ' path with weight 1.
            If CheckBox23.Checked Then
                For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                    XCI(i) = XCI(i) + XCO(i) '1
                Next
                Exit Sub
            End If

        Else
            ' This is direct transmission with no delay or spreading. Example: Ro=1.5 turns a
            ' sample of 0.2 into 0.3.
            For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                XCI(i) = XCO(i) * Ro
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills XCO from XDO as a train of multiple reflections. Echo k arrives 2*k*nDelay samples
    ''' later, weighted RoC*(S32*S3)^k. With nDelay=0, every echo lands on the same sample.
    ''' </summary>
    Sub CalcCouplantOutput()
        Dim i, j, k, m As Integer
        Dim nDelay As Integer
        Dim Z0 As Double = Val(TextBox19.Text)
        Dim Z1 As Double = Val(TextBox2.Text)
        Dim Z2 As Double
        Dim Z3 As Double
        Dim ZC As Double = Val(TextBox11.Text)  'Couplantの自然散乱体の音響インピーダンス
        Dim NnC As Integer
        ' The option picks Z2, Z3 and the round-trip delay. RadioButton8 and RadioButton9 use a
        ' 1-sample delay. If none is checked, Z2, Z3 and nDelay stay 0, and every echo falls on
        ' the same sample.
        If RadioButton7.Checked Then
            Z2 = Val(TextBox5.Text)
            Z3 = Val(TextBox8.Text)
            nDelay = CInt(Val(TextBox7.Text) * NoOfDataOfOneWave)
        ElseIf RadioButton8.Checked Then
            Z2 = Val(TextBox5.Text)
            Z3 = Val(TextBox11.Text)
            nDelay = 1
        ElseIf RadioButton9.Checked Then
            Z2 = Val(TextBox11.Text)
            Z3 = Val(TextBox11.Text)
            nDelay = 1
        End If
        NnC = CInt(Val(TextBox15.Text))
        Dim S01 As Double = (Z0 - Z1) / (Z0 + Z1)
        Dim S12 As Double = (Z2 - Z1) / (Z1 + Z2)
        Dim R21 As Double = 2 * Z2 / (Z2 + Z1)
        Dim S23 As Double = (Z3 - Z2) / (Z2 + Z3)
        Dim S21 As Double = (Z1 - Z2) / (Z2 + Z1)
        Dim R12 As Double = 2 * Z3 / (Z3 + Z2)
        ' Only S32, S3 and RoC enter the loop below. Example: Z2=1.5, Z3=4.5 and ZC=1.5 give
        ' S32=-0.5, S3=-0.5 and RoC=0.5, so the echo weights are 0.5, 0.125, 0.03125 and so on.
        Dim S3 As Double = (ZC - Z3) / (ZC + Z3)
        Dim S32 As Double = (Z2 - Z3) / (Z2 + Z3)
        Dim RoC As Double = 2 * ZC / (ZC + Z3)
        ' The number of echoes summed is twice nnx. For example, nnx=5 sums echoes k = 0 to 9.
        Dim SIxn As Double = nnx * 2
        Array.Clear(XCO, 0, CInt(NoOfDataOfOneWave * NnC))
        Array.Clear(New Double(CInt(NoOfDataOfOneWave * NnC)) {}, 0, CInt(NoOfDataOfOneWave * NnC))
        For k = 0 To CInt(SIxn - 1)
            For i = 0 To CInt(NoOfDataOfOneWave * NnC) - 1
                ' Echo k reads XDO from 2*k*nDelay samples back. With nDelay=100, echo 3 starts at
                ' sample 600, and the earlier samples are skipped through the j >= 0 test.
                j = i - k * 2 * nDelay
                'yn(xn)=yn,0(x0)+yn,1(x0)+・・・+yn,k(x0)
                If j >= 0 And j < CInt(NoOfDataOfOneWave * NnC) Then
                    XCO(i) = XCO(i) + XDO(j) * RoC * (S32 * S3) ^ k
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Plots XCO in PictureBox6. With CheckBox2 checked, the current extremes set the scale and are
    ''' stored. Otherwise the stored extremes are divided by TextBox23; for example, 0.8 with
    ''' TextBox23=2 plots to 0.4. CheckBox14 keeps the previous trace by skipping the clear. Nothing
    ''' is drawn when both limits are 0.
    ''' </summary>
    Private Sub DispCouplantOutput()
        Dim Vmax As Double, Vmin As Double
        Dim NnC As Integer
        Dim strs As String = "Output from Couplant"
        ' Checking CheckBox5 removes the graph title.
        If CheckBox5.Checked Then strs = ""
        NnC = CInt(Val(TextBox15.Text)) 'Number of wall between Sensor and detected crack 
        Functions1.calcMaxMin(XCO, CInt(NoOfDataOfOneWave * NnC), Vmax, Vmin)
        If CheckBox2.Checked Then
            Old_Max_CO = Vmax : Old_Min_CO = Vmin
        Else
            Vmax = Old_Max_CO / Val(TextBox23.Text)
            Vmin = Old_Min_CO / Val(TextBox23.Text)
        End If
        If isDebug And Not isForcedGraphBackColor Then
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox6, Pic6BackColor)
            End If
        Else
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox6, Pic6BackColor)
            End If
        End If
        If Vmax <> 0 Or Vmin <> 0 Then
            DrawData(PictureBox6, XCO, 0, CInt(NoOfDataOfOneWave * NnC), CInt(NoOfDataOfOneWave), cForeColor, Vmax, Vmin, strs, 0, LargeScalePitch, Color.LightGray)
        End If
    End Sub

    ''' <summary>
    ''' Fills XDO from XOP through CalcMinMout over 2*nnx echoes. With ToolStripMenuItem26 checked,
    ''' TextBox68 replaces Z1 as the upper impedance argument. For RadioButton7 and RadioButton8,
    ''' the delay is TextBox4 waves in samples.
    ''' </summary>
    Sub CalcDelayOutput()
        Dim i, nDelay As Integer
        Dim XD As Double
        Dim Z1 As Double = Val(TextBox2.Text)
        Dim Z2, Z3 As Double
        Dim DO_Reflec As Double = Val(TextBox68.Text)  'the ratio of Input and reflection
        If RadioButton7.Checked Then
            Z2 = Val(TextBox5.Text)
            Z3 = Val(TextBox8.Text)
            nDelay = CInt(Val(TextBox4.Text) * NoOfDataOfOneWave)
        ElseIf RadioButton8.Checked Then
            Z2 = Val(TextBox5.Text)
            Z3 = Val(TextBox11.Text)
            nDelay = CInt(Val(TextBox4.Text) * NoOfDataOfOneWave)
        ElseIf RadioButton9.Checked Then
            ' All three impedances are equal here, so CalcMinMout gets R=0 and R2=1. Since 0^0 is
            ' 1, only echo 0 survives, and XDO becomes an exact copy of XOP whichever Zi is
            ' passed.
            Z2 = Val(TextBox2.Text)
            Z3 = Val(TextBox2.Text)
            nDelay = 1
        End If
        Dim NnC As Integer = CInt(Val(TextBox15.Text))
        Dim R21 As Double = (Z3 - Z2) / (Z3 + Z2)
        Dim R13 As Double = (Z1 - Z2) / (Z2 + Z1)
        Dim R32 As Double = 2 * Z3 / (Z3 + Z2)
        Dim SIxn As Integer = nnx * 2    'SI*xn (Integer)
        If ToolStripMenuItem26.Checked Then
            CalcMinMout(XOP, XDO, DO_Reflec, Z2, Z3, nDelay, NnC, CInt(NoOfDataOfOneWave), SIxn)
        Else
            CalcMinMout(XOP, XDO, Z1, Z2, Z3, nDelay, NnC, CInt(NoOfDataOfOneWave), SIxn)
        End If

    End Sub


    '************************************************************
    Sub CalcMinMout(ByVal XI() As Double, ByVal XO() As Double, ByVal Zi As Double, ByVal Z As Double, ByVal Zo As Double, ByVal th As Integer, ByVal M As Integer, ByVal n As Integer, ByVal nn As Integer)
        'M is node number
        'XO(nthquarterδt)
        'Z is upper side/upper side of interface mechanical impedance
        'Zo is lower sidem upper side of interface mechanical impedance
        'Xi is input A-plane wave
        'XO is output A-plane Wave at the upper of lower side of physical interface
        Dim i, j, k As Integer
        ' Echo i is shifted 2*i*th samples and weighted R2*(R*R1)^i. XO is cleared and filled in
        ' place. XI must hold at least n*M samples.
        Dim dum, R, R1, R2 As Double
        ' Example: Z=1.5, Zo=4.5 and Zi=1.5 give R=0.5, R1=-0.5 and R2=1.5. The echo weights are
        ' then 1.5, -0.375, 0.09375, with each echo alternating sign and shrinking by a factor of
        ' 4.
        R = (Zo - Z) / (Zo + Z)    'reflection ratio at lower interface
        R1 = (Zi - Z) / (Z + Zi)   'reflection ratio at the upper/upper interface
        R2 = 2 * Zo / (Zo + Z)     'transmission ratio at the upper/upper interface
        'clear
        Array.Clear(XO, 0, n * M)
        'CALCULATION OF OUTPUT
        For i = 0 To nn - 1
            ' Echo i reads XI from 2*i*th samples back, and the j >= 0 test drops the part that
            ' would fall before sample 0. With th=0, all nn echoes stack on the same sample, so XO
            ' = XI*R2*(1+R*R1+(R*R1)^2+...).
            For k = 0 To n * M - 1   '2016/01/16 : n⇒n*M
                j = k - i * 2 * th
                If j >= 0 Then
                    XO(k) = XO(k) + XI(j) * R2 * (R * R1) ^ i
                End If
            Next
        Next
    End Sub
    '    '************************************************************
    Private Sub DispDelayOutput()
        ' Mirrors DispCouplantOutput for XDO in PictureBox5. The stored extremes Old_Max_DO and
        ' Old_Min_DO are divided by TextBox22 whenever CheckBox2 is unchecked.
        Dim Vmax As Double, Vmin As Double
        Dim NnC As Integer = CInt(Val(TextBox15.Text)) 'Number of wall between Sensor and detected crack 
        Dim strs As String = "Output from Delay"
        If CheckBox5.Checked Then strs = ""
        'Graph No.6
        'Wall 1    de correspond with Window No. 8
        Functions1.calcMaxMin(XDO, CInt(NoOfDataOfOneWave * NnC), Vmax, Vmin)
        If CheckBox2.Checked Then
            Old_Max_DO = Vmax : Old_Min_DO = Vmin
        Else
            Vmax = Old_Max_DO / Val(TextBox22.Text)
            Vmin = Old_Min_DO / Val(TextBox22.Text)
        End If
        If isDebug And Not isForcedGraphBackColor Then
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox5, Pic5BackColor)
            End If
        Else
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox5, Pic5BackColor)
            End If
        End If
        If Vmax <> 0 Or Vmin <> 0 Then 'draw Wall1 De 
            DrawData(PictureBox5, XDO, 0, CInt(NoOfDataOfOneWave * NnC), CInt(NoOfDataOfOneWave), cForeColor, Vmax, Vmin, strs, 0, LargeScalePitch, Color.LightGray)
        End If
    End Sub
    '************************************************************
    Private Sub CalcVelocityDistribution(ByVal Din() As Double, ByVal Dout() As Double, ByVal Delay As Integer, ByVal XD As Double, ByVal n As Integer, ByVal nn As Integer, ByVal an As Integer, ByVal Type As String)
        'Delay means Index at Upper side of XD
        'XD is number of Time of Wave passes one depth of structure for each material
        'an is number of MovingAverge
        'n is number of node
        'nn is number of wave
        Dim i, k As Integer
        ' Spreads each Din sample forward over a width k that grows with time past Delay. Before
        ' Delay, k is negative and the sample is passed through the short branch.
        Dim dum, Ak, MaxCount As Double
        'Clear Reting data
        Array.Clear(Dout, 0, n * nn)
        ' The spread width k grows linearly after Delay. Example: Delay=100, XD=0.05 and i=300
        ' give k=10. Above 3, Din(i) is spread over the next 2k samples with Poisson weights of
        ' mean k, keeping only weights strictly between 0 and 1. Otherwise Dout(i) mixes Din(i),
        ' Din(i+1) and Din(i+2) with weights 0.2, 0.8 and 0.2.
        If Type = "COS" Then
            For i = 0 To n * nn - 1
                k = CInt(Int((i - Delay) * XD))
                If k > 3 Then
                    For ctrS = 0 To 2 * k - 1
                        Ak = PoissonDistribution(k, ctrS)
                        If Ak > 0 And Ak < 1 Then
                            If i + ctrS < n * nn Then Dout(i + ctrS) = Dout(i + ctrS) + Din(i) * Ak
                        End If
                    Next
                Else
                    Dout(i) = Din(i) * 0.2 + Din(i + 1) * 0.8 + Din(i + 2) * 0.2
                End If
            Next
        ElseIf Type = "POISON" Then
            'Develop DATA
            For i = 0 To n * nn - 1
                k = CInt(Int((i - Delay) * XD))
                ' This branch caps the width at Form1Space and spreads over 3k samples, so a
                ' sample near the end loses the part that would land at or past n*nn.
                If k > Form1Space Then k = Form1Space
                If k > 1 Then
                    For ctrS = 0 To 3 * k - 1
                        Ak = PoissonDistribution(k, ctrS)
                        If Ak > 0 And Ak < 1 Then
                            If i + ctrS < n * nn Then Dout(i + ctrS) = Dout(i + ctrS) + Din(i) * Ak
                        End If
                    Next
                Else
                    Dout(i) = Din(i)
                End If
            Next
        Else
            ' Any other Type spreads Din(i) evenly as Din(i)/k over k samples. The total is kept
            ' unless part of the spread runs past n*nn.
            For i = 0 To n * nn - 1
                k = CInt(Int((i - Delay) * XD))
                If k > 1 Then
                    For ctrS = 0 To k - 1
                        If i + ctrS < n * nn Then Dout(i + ctrS) = Dout(i + ctrS) + Din(i) / k
                    Next
                Else
                    Dout(i) = Din(i)
                End If
            Next
        End If

        '************************************************************
        '  calculate moving average
        '************************************************************
        If an < 1 Then an = 1
        ' The loop runs downward so that the Dout(i-k) values it reads have not yet been averaged.
        ' Indices below an-1 keep their unaveraged values.
        For i = n * nn - 1 To an - 1 Step -1   'NO=595-2=593  , GO TO 595-1=594
            ' Example: with an=3, the result is Dout(i) = (Dout(i)+Dout(i-1)+Dout(i-2))/3. With
            ' an=1, every value is divided by 1 and stays unchanged.
            Dout(i) = Dout(i) / an
            For k = 1 To an - 1 'k=1, k<2           i=594-(1,1)=593 and 594-(2-1)=593
                Dout(i) = Dout(i) + Dout(i - k) / an
            Next
        Next
    End Sub

End Class
