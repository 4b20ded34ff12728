' Part of Form1 that carries a sampled waveform through three stages and back again. Each stage
' lives in a shared array whose working length is NoOfDataOfOneWave times the wave count from
' TextBox15. Going forward, CalcDelayInput turns XCI into XDI, CalcXtalInput turns XDI into XXI,
' and CalcXtalInternal turns XXI into XII. Each builds its result as a sum of delayed, weighted
' copies, with weights that are (a−b)/(a+b) or 2a/(a+b) ratios of text-box values. The Rev methods
' go the other way (XII to XXI, XXI to XDI, XDI to XCI) by solving a backward recurrence and then
' shifting left by the delay. The three Disp methods plot XDI, XXI and XII, keeping a captured
' range in Old_Max/Old_Min fields that later calls reuse with a zoom divisor.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables Definition"


#End Region

#Region "Xtal Data"
    ''' <summary>
    ''' Rebuilds XXI from XII, going the other way from CalcXtalInternal's stage. It tapers XII,
    ''' solves a backward recurrence over an Ndf-sample look-ahead window, then shifts left by Ndf
    ''' and scales. Nmlt must be at least 2, because the taper starts two waves before the end.
    ''' </summary>
    Public Sub RevCalcXtalInternal()

        Dim Temp(32768) As Double
        Dim Ctr, ctr2, ctr3 As Integer

        Dim d, e As Double
        Dim Dval As Double
        Dim Eval As Double
        Dim FrA As Double
        Dim FrB As Double
        Dim Fr5 As Double
        Dim Frab As Double

        Dim Ndf As Integer
        Dim Nmlt As Integer

        ' Nmlt is the wave count, and every loop here covers NoOfDataOfOneWave*Nmlt samples.
        Nmlt = Val(TextBox15.Text)
        ' CheckBox31 switches every value read here to the alternate boxes TextBox60 to TextBox63.
        If CheckBox31.Checked Then
            Dval = Val(TextBox63.Text)
        Else
            Dval = Val(TextBox19.Text)
        End If
        If CheckBox31.Checked Then
            Eval = Val(TextBox60.Text)
        Else
            Eval = Val(TextBox2.Text)
        End If

        FrA = Val(TextBox5.Text)
        Fr5 = Val(TextBox8.Text)
        Frab = Val(TextBox11.Text)

        If RadioButton7.Checked = True Then 'A-B-A / A-B-C
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
                Fr5 = Val(TextBox62.Text)
            Else
                FrA = Val(TextBox5.Text)
                Fr5 = Val(TextBox8.Text)
            End If
        ElseIf RadioButton8.Checked = True Then 'A-B-B
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
                Frab = Val(TextBox11.Text)
            Else
                FrA = Val(TextBox5.Text)
                Frab = Val(TextBox11.Text)
            End If
        ElseIf RadioButton9.Checked = True Then 'A-A-A
            FrA = Val(TextBox11.Text)
            Frab = Val(TextBox11.Text)
        End If

        ' d = (Dval−Eval)/(Dval+Eval). With Dval=4 and Eval=1, d=0.6, so the final pass multiplies
        ' by Ndf·1.6.
        d = (Dval - Eval) / (Eval + Dval)
        e = (FrA - Eval) / (FrA + Eval)

        ' Ndf is the delay in samples: 2 waves at 100 samples per wave gives 200. The Double
        ' product is rounded when it is stored in the Integer.
        If CheckBox6.Checked Then
            Ndf = Val(TextBox28.Text) * NoOfDataOfOneWave
        Else
            Ndf = Val(TextBox3.Text) * NoOfDataOfOneWave
        End If

        ' Either box zeroes d and e, so the final scale becomes Ndf alone.
        If CheckBox19.Checked Or CheckBox1.Checked Then
            d = 0
            e = 0
        End If

        ' The clear reaches 2*Ndf samples past the working length because the recurrence reads up
        ' to Ndf−1 samples ahead and the final shift reads Ndf ahead, and both must see zeros
        ' there.
        Array.Clear(XXI, 0, CInt(NoOfDataOfOneWave * Nmlt) + Ndf * 2)

        Eval = (XXI(CInt(NoOfDataOfOneWave * Nmlt) - 1) + XXI(CInt(NoOfDataOfOneWave * Nmlt) - 2)) / 2

        Ctr = NoOfDataOfOneWave * (Nmlt - 2)
        For ctr2 = 0 To CInt(NoOfDataOfOneWave * 2) - 1
            ' Tapers the last two waves of XII in place with a quarter cosine running from 1
            ' toward 0. XII itself is changed, so a later plot of XII shows the tapered data.
            XII(Ctr + ctr2) = XII(Ctr + ctr2) * Math.Cos(Math.PI / 2 * ctr2 / CInt(NoOfDataOfOneWave * 2))
        Next
        ' Runs from the end backward so that XXI(ctr+1) to XXI(ctr+Ndf−1) are already solved.
        ' XXI(ctr) is still zero from the clear, so it adds nothing to the window. Afterward
        ' XXI(k) + g·(XXI(k+1)+…+XXI(k+Ndf−1)) = XII(k), where g is the factor from TextBox66.
        For ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 0 Step -1
            Eval = 0
            For ctr2 = 0 To Ndf - 1
                Eval = Eval + XXI(ctr + ctr2)
            Next ctr2
            XXI(ctr) = XII(ctr) - Eval * Val(TextBox66.Text)
        Next ctr

        ' Ascending order matters because each write reads XXI(ctr+Ndf), which this loop has not
        ' yet overwritten. With Ndf=200 and d=0.6, XXI(0) becomes XXI(200)·200·1.6.
        For ctr = 0 To CInt(NoOfDataOfOneWave * Nmlt) - 1
            XXI(ctr) = XXI(ctr + Ndf) * Ndf * (1 + d)
        Next ctr


    End Sub

    ''' <summary>
    ''' Builds XII from XXI as a sum of reflection orders, each a moving average over ctr2 samples,
    ''' then optionally adds a stored-energy term built from XXX. The first pass reads only XXI, so
    ''' its loop direction does not affect the result.
    ''' </summary>
    Public Sub CalcXtalInternal()

        Dim D, E As Double
        Dim Dval As Double
        Dim Eval As Double
        Dim FrA As Double
        Dim FrB As Double
        Dim Fr5, Temp As Double
        Dim Ctr, ctr2, ctr3, CrtWave As Integer
        Dim Ndf, Nwave As Integer
        Dim Nmlt As Integer

        Dim tFrA, tFr5, tFrab As Double

        Nmlt = Val(TextBox15.Text)
        ' Nwave is the number of orders summed; CheckBox19 (Primary Mode) cuts it to the direct
        ' term alone.
        Nwave = 2 * nnx
        If CheckBox31.Checked Then
            Dval = Val(TextBox63.Text)
            Eval = Val(TextBox60.Text)
        Else
            Dval = Val(TextBox19.Text)
            Eval = Val(TextBox2.Text)
        End If

        FrA = Val(TextBox5.Text)
        FrB = Val(TextBox11.Text)
        Fr5 = Val(TextBox68.Text)


        If RadioButton7.Checked = True Then 'A-B-A / A-B-C
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
            Else
                FrA = Val(TextBox5.Text)
            End If
        ElseIf RadioButton8.Checked = True Then 'A-B-B
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
            Else
                FrA = Val(TextBox5.Text)
            End If
        ElseIf RadioButton9.Checked = True Then 'A-A-A
            ' In A-A-A, FrA takes FrB from TextBox11.
            FrA = FrB
        End If

        ' Worked numbers: Dval=4, Eval=1 and FrA=3 give D=0.6 and E=0.5, so orders 0 to 3 weigh 1,
        ' 0.6, 0.09 and 0.054.
        D = (Dval - Eval) / (Eval + Dval)
        E = (FrA - Eval) / (FrA + Eval)


        ' ctr2 is both the box width in samples and the divisor that turns each box sum into an
        ' average. If it is 0 the boxes are empty and every XII sample becomes 0/0, which is NaN.
        If CheckBox6.Checked Then
            ctr2 = Val(TextBox28.Text) * NoOfDataOfOneWave
        Else
            ctr2 = Val(TextBox3.Text) * NoOfDataOfOneWave
        End If
        Array.Clear(XII, 0, NoOfDataOfOneWave * Nmlt)
        For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 0 Step -1
            Temp = 0
            If CheckBox19.Checked Then 'Primary Mode
                Nwave = 1
            End If
            ' Each reflection order n is a box ctr2 samples wide starting n*ctr2 samples back.
            ' Even orders weigh D^n*E^n and odd orders D^n*E^(n-1), so order 1 weighs D alone and
            ' order 2 weighs D²E².
            For ctr3 = 0 To Nwave - 1
                If ctr3 Mod 2 = 0 Then
                    For CrtWave = ctr3 * ctr2 To (ctr3 + 1) * ctr2 - 1
                        ' Any part of a box that reaches before sample 0 is cut off, so the first
                        ' samples collect fewer orders than later ones.
                        If Ctr - CrtWave >= 0 Then
                            Temp = Temp + XXI(Ctr - CrtWave) * D ^ ctr3 * E ^ ctr3
                        End If
                    Next CrtWave
                Else
                    For CrtWave = ctr3 * ctr2 To (ctr3 + 1) * ctr2 - 1
                        If Ctr - CrtWave >= 0 Then
                            Temp = Temp + XXI(Ctr - CrtWave) * D ^ ctr3 * E ^ (ctr3 - 1)
                        End If
                    Next CrtWave
                End If
            Next ctr3
            XII(Ctr) = Temp / ctr2
        Next Ctr
        'Calculate Stored Energy
        If CheckBox42.Checked And CheckBox19.Checked = False Then
            ' Runs only when CheckBox42 is set and Primary Mode is off. StoreEnergyCalcStart
            ' converts the waves in TextBox78 to samples, and the echoes below sit 2 and 4 times
            ' that far back.
            Dim StoreEnergyCalcStart As Integer
            Dim rho As Double

            StoreEnergyCalcStart = Val(TextBox78.Text) * NoOfDataOfOneWave
            rho = Val(TextBox76.Text)

            D = (Dval - Eval) / (Eval + Dval)
            Dim dd As Double
            ' Transmission factor into the crystal.
            dd = 2 * Dval / (Dval + Eval)
            Array.Clear(XXX, 0, NoOfDataOfOneWave * Nmlt)

            ' XII from the first pass goes to CalcMinMout along with the geometry values. XXY and
            ' the freshly cleared XXX then go to CalcVelocityDistribution, and the loops below
            ' read XXX.
            CalcMinMout(XII, XXY, FrA, Eval, Dval, ctr2, Nmlt, NoOfDataOfOneWave, Nwave)

            Dim DistType As String

            ' The distribution type is passed as a string: "N" by default, "POISON" when
            ' CheckBox43 is set.
            DistType = "N"
            If CheckBox43.Checked Then
                DistType = "POISON"
            End If

            CalcVelocityDistribution(XXY, XXX, Val(TextBox25.Text) * NoOfDataOfOneWave, rho, NoOfDataOfOneWave, Nmlt, 5, DistType)

            ' Adds two echoes of XXX into XII. One sits 2·StoreEnergyCalcStart back with weight
            ' −dd; once Ctr exceeds 4·StoreEnergyCalcStart, a second sits twice as far back with
            ' weight +D·dd. With D=0.6 and dd=1.6 the weights are −1.6 and +0.96. The loop bound
            ' and the Ctr test keep both indexes at zero or above.
            For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 2 * StoreEnergyCalcStart Step -1
                If Ctr > 4 * StoreEnergyCalcStart Then
                    XII(Ctr) = XII(Ctr) + XXX(Ctr - 2 * StoreEnergyCalcStart) * -1 * dd + XXX(Ctr - 4 * StoreEnergyCalcStart) * -1 * -1 * D * dd
                Else
                    XII(Ctr) = XII(Ctr) + XXX(Ctr - 2 * StoreEnergyCalcStart) * -1 * dd
                End If
            Next Ctr

            ' Runs the same reflection-order sum over XXX but with D and E swapped, so order 1
            ' weighs E alone and, with E=0.5 and D=0.6, order 3 weighs 0.045. The result is
            ' averaged over ctr2, divided by 10000 and added onto the existing XII.
            For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 0 Step -1
                Temp = 0
                For ctr3 = 0 To Nwave - 1
                    If ctr3 Mod 2 = 0 Then
                        For CrtWave = ctr3 * ctr2 To (ctr3 + 1) * ctr2 - 1
                            If Ctr - CrtWave >= 0 Then
                                Temp = Temp + XXX(Ctr - CrtWave) * E ^ ctr3 * D ^ ctr3
                            End If
                        Next CrtWave
                    Else
                        For CrtWave = ctr3 * ctr2 To (ctr3 + 1) * ctr2 - 1
                            If Ctr - CrtWave >= 0 Then
                                Temp = Temp + XXX(Ctr - CrtWave) * E ^ ctr3 * D ^ (ctr3 - 1)
                            End If
                        Next CrtWave
                    End If
                Next ctr3
                XII(Ctr) = XII(Ctr) + (Temp / ctr2) / 10000
            Next Ctr

        End If
    End Sub

    ''' <summary>
    ''' Plots XII on PictureBox9 under a title that defaults to the integral-pressure caption and is
    ''' blanked by CheckBox5.
    ''' </summary>
    Private Sub DispXtalInternal(Optional ByVal s As String = "")
        Dim MM, mm1 As Double
        Dim NN As Integer

        If s = "" Then s = "X'tal Integral Pressure(Charge)"
        If CheckBox5.Checked Then s = ""

        NN = Val(TextBox15.Text)
        ' With CheckBox2 set, the measured range is stored in Old_Max_II/Old_Min_II for later
        ' calls. Otherwise the stored range is divided by the zoom in TextBox35, so a stored
        ' maximum of 2 with zoom 4 plots up to 0.5.
        Call Functions1.calcMaxMin(XII, NoOfDataOfOneWave * NN, MM, mm1)
        If CheckBox2.Checked Then 'Update Max-Min
            Old_Max_II = MM
            Old_Min_II = mm1
        Else
            MM = Old_Max_II / Val(TextBox35.Text)
            mm1 = Old_Min_II / Val(TextBox35.Text)
        End If


        ' Both branches behave the same: DrawDataCLEAR is called only while CheckBox14 is
        ' unchecked, so with it checked the new trace is drawn without a clear first.
        If isDebug And (Not isForcedGraphBackColor) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox9, Pic9BackColor)
            Else
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox9, Pic9BackColor)
            Else
            End If
        End If


        ' A range that is zero at both ends, as from all-zero data, skips drawing.
        If MM <> 0 Or mm1 <> 0 Then
            Call DrawData(PictureBox9, XII, 0, CInt(NoOfDataOfOneWave * NN) - 1, NoOfDataOfOneWave, cForeColor, MM, mm1, s, 0, LargeScalePitch, Color.LightGray)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds XDI from XXI, going the other way from CalcXtalInput's stage, using a backward
    ''' recurrence followed by a left shift by Ndf.
    ''' </summary>
    Public Sub RevCalcXtalInput()

        Dim DelayDvalue As Double
        Dim Dval As Double
        Dim Eval As Double
        Dim FrA As Double
        Dim FrB As Double
        Dim Fr5 As Double
        Dim Frab As Double
        Dim Ctr, ctr2, ctr3 As Integer
        Dim Ndf, Nmlt As Integer
        Dim tFrA, tFr5 As Double
        Dim csb As Double
        Dim e, d, a As Double

        DelayDvalue = Val(TextBox19.Text)
        Dval = Val(TextBox2.Text)

        FrA = Val(TextBox5.Text)
        Fr5 = Val(TextBox8.Text)
        Frab = Val(TextBox11.Text)

        ' Ndf comes from TextBox29 or TextBox4 in the first two modes. A-A-A fixes it at one
        ' sample, and with no mode checked it stays 0.
        If RadioButton7.Checked = True Then 'A-B-A / A-B-C
            FrA = Val(TextBox5.Text)
            Fr5 = Val(TextBox8.Text)
            If CheckBox7.Checked Then
                Ndf = Val(TextBox29.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox4.Text) * NoOfDataOfOneWave
            End If
        ElseIf RadioButton8.Checked = True Then 'A-B-B
            FrA = Val(TextBox5.Text)
            Fr5 = Val(TextBox11.Text)
            If CheckBox7.Checked Then
                Ndf = Val(TextBox29.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox4.Text) * NoOfDataOfOneWave
            End If
        ElseIf RadioButton9.Checked = True Then 'A-A-A
            FrA = Val(TextBox11.Text)
            Fr5 = Val(TextBox11.Text)
            Ndf = 1
        End If

        Nmlt = Val(TextBox15.Text)

        d = (Fr5 - FrA) / (Fr5 + FrA)
        e = (Dval - FrA) / (FrA + Dval)
        a = 2 * Dval / (FrA + Dval)

        ' The clear covers the working length, and the loop below zeros 5·Ndf more samples past
        ' it, which the look-ahead reads need.
        Array.Clear(XDI, 0, NoOfDataOfOneWave * Nmlt)
        Dim omg As Double
        omg = 2 * nnx
        For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To CInt(NoOfDataOfOneWave * Nmlt) - 1 + Ndf * 5
            XDI(Ctr) = 0
        Next

        Dim Temp As Double
        ' Solved from the end backward so later samples are ready. Afterward each window satisfies
        ' XDI(k)+…+XDI(k+Ndf−1) = XXI(k). For Ndf=3 with XXI all ones near the end, XDI reads 1,
        ' 0, 0, 1, 0, 0 going backward from the last sample.
        For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 0 Step -1
            Temp = 0
            For ctr2 = 1 To Ndf - 1
                Temp = Temp + XDI(Ctr + ctr2)
            Next ctr2
            XDI(Ctr) = XXI(Ctr) - Temp
        Next Ctr

        ' Shifts left by Ndf and multiplies by Ndf; ascending order reads each source sample
        ' before it is overwritten. With Ndf at 0, every sample becomes 0. With Ndf=1, XDI is XXI
        ' moved left one sample.
        For Ctr = 0 To CInt(NoOfDataOfOneWave * Nmlt) - 1
            XDI(Ctr) = XDI(Ctr + Ndf) * Ndf
        Next Ctr


    End Sub
    ''' <summary>
    ''' Builds XXI from XDI as a train of delayed echoes. XXI is cleared first because the loop
    ''' accumulates into it.
    ''' </summary>
    Public Sub CalcXtalInput()

        Dim Dval, e, d, c As Double
        Dim DelayDvalue As Double
        Dim Eval As Double
        Dim FrA As Double
        Dim FrB As Double
        Dim Fr5 As Double
        Dim Frab As Double
        Dim Ctr, ctr2, ctr3 As Integer
        Dim Ndf As Integer
        Dim Nmlt As Integer

        Dim tFrA, tFr5 As Double
        Dim csb As Double

        Dim delayTime As Integer
        DelayDvalue = Val(TextBox19.Text)
        Dval = Val(TextBox2.Text)
        DelayDvalue = Val(TextBox77.Text)
        FrA = Val(TextBox5.Text)
        Fr5 = Val(TextBox8.Text)
        Frab = Val(TextBox11.Text)

        ' This first Ndf is kept only when no mode button is checked; each mode below replaces it.
        If CheckBox6.Checked Then
            Ndf = Val(TextBox28.Text) * NoOfDataOfOneWave
        Else
            Ndf = Val(TextBox4.Text) * NoOfDataOfOneWave
        End If

        If RadioButton7.Checked = True Then 'A-B-A / A-B-C
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
                Fr5 = Val(TextBox62.Text)
            Else
                FrA = Val(TextBox5.Text)
                Fr5 = Val(TextBox8.Text)
            End If
            If CheckBox7.Checked Then
                Ndf = Val(TextBox29.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox4.Text) * NoOfDataOfOneWave
            End If

        ElseIf RadioButton8.Checked = True Then 'A-B-B
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
            Else
                FrA = Val(TextBox5.Text)
            End If
            Fr5 = Val(TextBox11.Text)
            If CheckBox7.Checked Then
                Ndf = Val(TextBox29.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox4.Text) * NoOfDataOfOneWave
            End If

        ElseIf RadioButton9.Checked = True Then 'A-A-A
            ' In A-A-A, FrA equals Fr5, so e is 0 and only echo 0 survives (0^0 is 1), making XXI
            ' equal to c·XDI.
            FrA = Val(TextBox11.Text)
            Fr5 = Val(TextBox11.Text)
            Ndf = 1
        End If

        delayTime = Val(TextBox79.Text) * NoOfDataOfOneWave


        Nmlt = Val(TextBox15.Text)
        Array.Clear(XXI, 0, NoOfDataOfOneWave * Nmlt)
        Dim omg As Double
        omg = 2 * nnx
        ' Worked numbers: FrA=1, Fr5=3 and Dval=4 give e=0.5, d=0.6 and c=1.6, so echoes 0, 1 and
        ' 2 weigh 1.6, 0.48 and 0.144.
        e = (Fr5 - FrA) / (Fr5 + FrA)
        d = (Dval - FrA) / (FrA + Dval)
        c = 2 * Dval / (FrA + Dval)
        Dim Tmp As Double
        ' Sums omg = 2*nnx echoes of XDI. Echo n is delayed by 2*Ndf*n samples and scaled by
        ' c*(e*d)^n.
        For ctr2 = 0 To omg - 1
            For Ctr = 0 To CInt(NoOfDataOfOneWave * Nmlt) - 1
                ' Samples before an echo's delay are skipped, so the first 2·Ndf samples hold only
                ' the direct term.
                ctr3 = Ctr - ctr2 * 2 * Ndf
                If ctr3 >= 0 Then XXI(Ctr) = XXI(Ctr) + XDI(ctr3) * c * ((e * d) ^ ctr2)
            Next Ctr
        Next ctr2


    End Sub
    ''' <summary>
    ''' Plots XXI on PictureBox8 the same way DispXtalInternal plots XII, with its range kept in
    ''' Old_Max_XI/Old_Min_XI and zoomed by TextBox34.
    ''' </summary>
    Private Sub DispXtalInput(Optional ByVal s As String = "")
        Dim MM, mm1 As Double
        Dim NN As Integer
        If s = "" Then s = "Input to X'tal"
        If CheckBox5.Checked Then s = ""

        NN = Val(TextBox15.Text)
        Call Functions1.calcMaxMin(XXI, NoOfDataOfOneWave * NN, MM, mm1)
        If CheckBox2.Checked Then 'Update Max-Min
            Old_Max_XI = MM
            Old_Min_XI = mm1
        Else
            MM = Old_Max_XI / Val(TextBox34.Text)
            mm1 = Old_Min_XI / Val(TextBox34.Text)
        End If

        If isDebug And (Not isForcedGraphBackColor) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox8, Pic8BackColor)
            Else
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox8, Pic8BackColor)
            Else
            End If
        End If

        If MM <> 0 Or mm1 <> 0 Then
            Call DrawData(PictureBox8, XXI, 0, CInt(NoOfDataOfOneWave * NN) - 1, NoOfDataOfOneWave, cForeColor, MM, mm1, s, 0, LargeScalePitch, Color.LightGray)
        End If

    End Sub
#End Region

#Region "Delay Input"
    ''' <summary>
    ''' Builds XDI from XCI with the echo train and, when CheckBox17 is set, replaces it with its
    ''' first difference.
    ''' </summary>
    Public Sub CalcDelayInput()
        Dim DelayDvalue, DelayDvalue2, ddx, tdx, rdx, tdx2 As Double
        Dim Dval As Double
        Dim Eval As Double
        Dim FrA As Double
        Dim FrB As Double
        Dim Fr5 As Double
        Dim Frab As Double
        Dim Ctr, ctr2, ctr3 As Integer
        Dim Ndf As Integer
        Dim Nmlt As Integer
        Dim du, d, c, ad As Double
        Dim ax, ax2, bx, bx2, cx, cx2, dx, dx2 As Double

        Dim tFrA, tFr5 As Double
        Dim csb As Double

        Dim delayTime As Integer

        DelayDvalue = Val(TextBox19.Text)
        Dval = Val(TextBox2.Text)
        Frab = Val(TextBox11.Text)
        Eval = Val(TextBox68.Text)
        If RadioButton7.Checked = True Then 'A-B-A / A-B-C
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
                Fr5 = Val(TextBox62.Text)
            Else
                FrA = Val(TextBox5.Text)
                Fr5 = Val(TextBox8.Text)
            End If
            ' In the first two modes Ndf comes from TextBox30 or TextBox7, chosen by CheckBox8.
            If CheckBox8.Checked Then
                Ndf = Val(TextBox30.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox7.Text) * NoOfDataOfOneWave
            End If

        ElseIf RadioButton8.Checked = True Then 'A-B-B
            If CheckBox31.Checked Then
                FrA = Val(TextBox61.Text)
            Else
                FrA = Val(TextBox5.Text)
            End If
            Fr5 = Val(TextBox11.Text)
            If CheckBox8.Checked Then
                Ndf = Val(TextBox30.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox7.Text) * NoOfDataOfOneWave
            End If

        ElseIf RadioButton9.Checked = True Then 'A-A-A
            ' A-A-A reads FrA from TextBox2 and both Frab and Fr5 from TextBox11, so d is 0 and
            ' XDI becomes du·XCI.
            FrA = Val(TextBox2.Text)
            Fr5 = Val(TextBox11.Text)
            Ndf = 1
        End If

        Dim omg As Double
        omg = 2 * nnx

        Nmlt = Val(TextBox15.Text)
        Array.Clear(XDI, 0, NoOfDataOfOneWave * Nmlt)

        Dim kslf, kssf, kslb, ksrb, ksfb, kslb2, kssb, ksrb2 As Double
        kslf = (DelayDvalue - Dval) / (DelayDvalue + Dval)
        kssf = (FrA - Dval) / (FrA + Dval)
        tdx = 2 * FrA / (FrA + Dval)
        ksrb = (Fr5 - FrA) / (Fr5 + FrA)
        ksfb = (Dval - FrA) / (FrA + Dval)
        ksrb2 = (Eval - FrA) / (FrA + Eval)
        tdx2 = 2 * Fr5 / (Fr5 + FrA)

        ' Example: Frab=2, Fr5=1 and FrA=3 give d=1/3, c=0.5 and du=1.5, so echo 1 weighs
        ' 1.5·(1/6)=0.25.
        d = (Frab - Fr5) / (Frab + Fr5)
        c = (FrA - Fr5) / (FrA + Fr5)
        du = 2 * FrA / (FrA + Fr5)

        ' The same echo train as CalcXtalInput with XCI as the source: echo n is delayed by
        ' 2*Ndf*n and scaled by du*(d*c)^n.
        For ctr2 = 0 To omg - 1
            For Ctr = 0 To CInt(NoOfDataOfOneWave * Nmlt) - 1
                ctr3 = Ctr - ctr2 * 2 * Ndf
                If ctr3 >= 0 Then XDI(Ctr) = XDI(Ctr) + XCI(ctr3) * du * ((d * c) ^ ctr2)
            Next Ctr
        Next ctr2
        If CheckBox17.Checked Then
            ' Runs in descending order so that XDI(Ctr−1) is still undifferenced when it is
            ' subtracted; 0, 1, 3 becomes 0, 1, 2. Sample 0 has no predecessor and is set to 0.
            For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 1 Step -1
                XDI(Ctr) = XDI(Ctr) - XDI(Ctr - 1)
            Next Ctr
            XDI(0) = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds XCI from XDI with the same backward recurrence as RevCalcXtalInput, but its final
    ''' shift does not multiply by Ndf.
    ''' </summary>
    Public Sub RevCalcDelayInput()
        Dim DelayDvalue, DelayDvalue2, ddx, tdx, rdx, tdx2 As Double
        Dim Dval As Double
        Dim Eval As Double
        Dim FrA As Double
        Dim FrB As Double
        Dim Fr5 As Double
        Dim Frab As Double
        Dim Ctr, ctr2, ctr3 As Integer
        Dim Ndf As Integer
        Dim Nmlt As Integer
        Dim du, d, c, ad As Double

        Dim tFrA, tFr5 As Double
        Dim csb As Double

        Dim delayTime As Integer

        DelayDvalue = Val(TextBox19.Text)
        Dval = Val(TextBox2.Text)
        Frab = Val(TextBox11.Text)
        ' Only A-B-A/A-B-C reads Ndf from TextBox30 or TextBox7. A-B-B and A-A-A fix it at 1, and
        ' with no mode checked it stays 0.
        If RadioButton7.Checked = True Then 'A-B-A / A-B-C
            FrA = Val(TextBox5.Text)
            Fr5 = Val(TextBox8.Text)
            If CheckBox8.Checked Then
                Ndf = Val(TextBox30.Text) * NoOfDataOfOneWave
            Else
                Ndf = Val(TextBox7.Text) * NoOfDataOfOneWave
            End If
        ElseIf RadioButton8.Checked = True Then 'A-B-B
            FrA = Val(TextBox5.Text)
            Fr5 = Val(TextBox11.Text)
            Ndf = 1
        ElseIf RadioButton9.Checked = True Then 'A-A-A
            FrA = Val(TextBox2.Text)
            Fr5 = Val(TextBox11.Text)
            Ndf = 1
        End If


        Nmlt = Val(TextBox15.Text)
        Dim ax, ax2, bx, bx2, cx, cx2, dx, dx2 As Double

        ax = (DelayDvalue - Dval) / (DelayDvalue + Dval)
        ax2 = (FrA - Dval) / (FrA + Dval)
        dx2 = 2 * FrA / (FrA + Dval)

        bx = (Fr5 - FrA) / (Fr5 + FrA)
        cx = (Dval - FrA) / (FrA + Dval)
        cx2 = 2 * Fr5 / (Fr5 + FrA)

        dx = (Frab - Fr5) / (Frab + Fr5)
        bx2 = (FrA - Fr5) / (FrA + Fr5)
        dx2 = 2 * FrA / (FrA + Fr5)

        Dim omg As Double
        omg = 2 * nnx
        ' Zeros 5·Ndf samples past the working length for the look-ahead reads. The lower part is
        ' not cleared, but every sample there is written before the recurrence reads it.
        For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To CInt(NoOfDataOfOneWave * Nmlt) - 1 + Ndf * 5
            XCI(Ctr) = 0
        Next

        Dim Temp As Double
        ' After this loop each window satisfies XCI(k)+…+XCI(k+Ndf−1) = XDI(k).
        For Ctr = CInt(NoOfDataOfOneWave * Nmlt) - 1 To 0 Step -1
            Temp = 0
            For ctr2 = 1 To Ndf - 1
                Temp = Temp + XCI(Ctr + ctr2)
            Next ctr2
            XCI(Ctr) = XDI(Ctr) - Temp
        Next Ctr

        ' Left shift by Ndf in ascending order; with Ndf=1, XCI(k) takes the value of XCI(k+1).
        For Ctr = 0 To CInt(NoOfDataOfOneWave * Nmlt) - 1
            XCI(Ctr) = XCI(Ctr + Ndf)
        Next Ctr
    End Sub
    ''' <summary>
    ''' Plots XDI on PictureBox7 under a fixed title, with its range stored in Old_Max_DI/Old_Min_DI
    ''' and zoomed by TextBox33.
    ''' </summary>
    Private Sub DispDelayInput()
        Dim MM, mm1 As Double
        Dim NN As Integer
        Dim s As String
        s = "Input to Delay"
        If CheckBox5.Checked Then s = ""

        NN = Val(TextBox15.Text)
        Call Functions1.calcMaxMin(XDI, NoOfDataOfOneWave * NN, MM, mm1)
        If CheckBox2.Checked Then 'Update Max-Min
            Old_Max_DI = MM
            Old_Min_DI = mm1
        Else
            MM = Old_Max_DI / Val(TextBox33.Text)
            mm1 = Old_Min_DI / Val(TextBox33.Text)
        End If


        If isDebug And (Not isForcedGraphBackColor) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox7, Pic7BackColor)
            Else
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox7, Pic7BackColor)
            Else
            End If
        End If

        If MM <> 0 Or mm1 <> 0 Then
            Call DrawData(PictureBox7, XDI, 0, CInt(NoOfDataOfOneWave * NN) - 1, NoOfDataOfOneWave, cForeColor, MM, mm1, s, 0, LargeScalePitch, Color.LightGray)
        End If

    End Sub
#End Region


End Class
