' Turns the sampled trace XCR into a generated-pressure trace XIP, then builds an output-pressure
' trace XOP from delayed, reflection-weighted copies of XIP, and plots these traces. CalcIntPress
' has to run before CalcOutputPress, because the latter only reads XIP. The Disp routines then
' read XIP, XTB, BTX and XOP as those two left them. Every routine works over NoOfDataOfOneWave *
' SS samples, with SS re-read from TextBox15 each time, so the shared arrays must hold at least
' that many. Form controls pick among several echo models, and the Disp routines keep their last
' auto-scaled ranges in form fields so that later redraws can be zoomed.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Rebuilds XOP from XIP. CheckBox1 selects a plain windowed sum. Otherwise CheckBox30 selects
    ''' a spread multi-pass model, and without it a lag-weighted echo sum is used, which
    ''' RefrectionInBackingBToolStripMenuItem can extend with a delayed backing return in BTX.
    ''' CheckBox41 can then reshape the whole result. Where CheckBox45 is checked, the result is
    ''' staged in XXX and handed to CalcMinMout together with XOP, instead of being written to XOP
    ''' directly.
    ''' </summary>
    Sub CalcOutputPress()
        ' Z later holds the running sum of echo weights that each spread is normalised by.
        Dim Z, TRA1, TRA2, TRA3 As Double
        Dim ZBacking As Double
        Dim RTIP As Double
        Dim RTOP As Double
        Dim RTOUT As Double
        Dim ZFront As Double
        Dim OutPress As Double
        Dim ZXtal As Double
        Dim PCK As Double
        Dim PCKN As Double
        Dim R1, DIP, EX, TUT As Double
        Dim NT As Integer
        Dim NS As Integer
        Dim II As Integer
        Dim NOU As Double
        Dim J As Integer
        Dim NPP As Integer
        Dim vs As Double
        Dim H2 As Integer
        Dim MaxPassTime As Double
        Dim MaxLENGTH As Double
        Dim R2 As Double
        Dim NX1 As Integer
        Dim NX2 As Integer
        Dim SS As Integer

        '-----------------------------------
        ZBacking = Val(TextBox19.Text)
        ZXtal = Val(TextBox2.Text)
        OutPress = Val(TextBox68.Text)

        ' RadioButton9 takes the front value from TextBox11, while the other two buttons both read
        ' TextBox5.
        If RadioButton7.Checked Then
            ZFront = Val(TextBox5.Text)
        ElseIf RadioButton8.Checked Then
            ZFront = Val(TextBox5.Text)
        ElseIf RadioButton9.Checked Then
            ZFront = Val(TextBox11.Text)
        End If
        Dim TUTL As Integer

        Dim IX As Integer
        Dim JY As Integer

        Dim AMT As Double

        '------------------------------------

        SS = Val(TextBox15.Text)
        ' Reflection coefficient between the crystal value (TextBox2) and the backing value
        ' (TextBox19).
        RTIP = (ZBacking - ZXtal) / (ZBacking + ZXtal)

        ' If none of RadioButton7/8/9 is checked, ZFront stays 0, which gives RTOP = -1 and TRA1
        ' = 0.
        RTOP = (ZFront - ZXtal) / (ZFront + ZXtal)
        ' RTOUT uses the TextBox68 value in place of the front value and feeds only the CheckBox45
        ' path of the CheckBox30 model.
        RTOUT = (OutPress - ZXtal) / (OutPress + ZXtal)
        ' Each TRA equals 1 plus the matching reflection coefficient, because 2*Za/(Za+Zx) = 1 +
        ' (Za-Zx)/(Za+Zx). For example, ZXtal = 30 and ZBacking = 10 give RTIP = -20/40 = -0.5 and
        ' TRA2 = 20/40 = 0.5.
        TRA1 = 2 * ZFront / (ZFront + ZXtal)
        TRA2 = 2 * ZBacking / (ZBacking + ZXtal)
        TRA3 = 2 * OutPress / (OutPress + ZXtal)

        ' Counts in samples.
        MaxPassTime = CInt(Val(TextBox67.Text) * NoOfDataOfOneWave)
        ' CInt rounds halves to even, so 0.125 of a wave at 100 samples per wave gives 12.5, which
        ' becomes 12. A value of 2.5 gives 250.
        MaxLENGTH = CInt(Val(TextBox3.Text) * NoOfDataOfOneWave)

        TUT = CInt(Val(TextBox10.Text) * Val(TextBox20.Text) * NoOfDataOfOneWave)

        ' Every buffer is used over NoOfDataOfOneWave * SS samples, so each array must be at least
        ' that long.
        Array.Clear(XOP, 0, NoOfDataOfOneWave * SS)
        ''-----------backing------------
        '----------XIP=XOP----------
        If CheckBox1.Checked Then
            If (CheckBox45.Checked) Then
                Array.Clear(XXX, 0, NoOfDataOfOneWave * SS)

                ' This is a running sum of XIP over the last MaxLENGTH + 1 samples. Skipping NS = 0
                ' loses nothing, because XIP(0) is always zero after CalcIntPress.
                For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                    DIP = 0
                    For NPP = -MaxLENGTH To 0
                        NS = NPP + II
                        If NS > 0 Then
                            DIP = DIP + XIP(NS)
                        End If
                    Next NPP
                    ' This path applies TRA3 and passes the staged trace to CalcMinMout. The
                    ' branch below applies TRA1 and writes XOP directly.
                    XXX(II) = DIP * TRA3
                Next II

                CalcMinMout(XXX, XOP, ZXtal, OutPress, ZFront, MaxPassTime, SS, NoOfDataOfOneWave, nnx * 2)
            Else
                For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                    DIP = 0
                    For NPP = -MaxLENGTH To 0
                        NS = NPP + II
                        If NS > 0 Then
                            DIP = DIP + XIP(NS)
                        End If
                    Next NPP
                    XOP(II) = DIP * TRA1
                Next II

            End If

        Else
            'crystal output pressure << integral generated pressure
            EX = Val(TextBox56.Text)
            If (CheckBox30.Checked) Then
                If (CheckBox45.Checked) Then

                    Array.Clear(XXX, 0, NoOfDataOfOneWave * SS)
                    For NT = 0 To nnx * 2 - 1

                        ' NT counts passes, and odd passes carry one extra RTIP factor. For NT =
                        ' 3, NT \ 2 = 1, so R2 = RTIP * (RTOUT*RTIP) * TRA1. NT = 2 gives
                        ' (RTOUT*RTIP)^1 * TRA3.
                        If NT Mod 2 = 1 Then
                            R2 = RTIP * (RTOUT * RTIP) ^ (NT \ 2) * TRA1
                        Else
                            R2 = (RTOUT * RTIP) ^ (NT / 2) * TRA3
                        End If
                        For J = 0 To MaxLENGTH - 1
                            ' Pass NT is shifted by NT*MaxLENGTH + J samples and smeared over TUTL
                            ' lags up to NT*MaxLENGTH*EX, so later passes spread wider. NT = 0
                            ' runs only TUTL = 0. The work grows with the product of all four loop
                            ' ranges.
                            For TUTL = 0 To NT * MaxLENGTH * EX
                                For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1

                                    NS = II + NT * MaxLENGTH + J

                                    ' II - TUTL > 0 keeps every read inside XIP and skips XIP(0).
                                    ' R1 damps each term by 1/(NS + 1), so a term that lands later
                                    ' is weaker; at NS = 9 it is scaled by 0.1.
                                    If NS >= 0 And (NS < CInt(NoOfDataOfOneWave * SS)) And II - TUTL > 0 Then
                                        R1 = 1 / (NS + 1)
                                        XXX(NS) = XXX(NS) + XIP(II - TUTL) * R2 * R1
                                    End If

                                Next II

                            Next TUTL
                        Next J

                    Next NT

                    CalcMinMout(XXX, XOP, ZXtal, OutPress, ZFront, MaxPassTime, SS, NoOfDataOfOneWave, nnx * 2)

                Else
                    ' This is the same model without CheckBox45. RTOP takes the place of RTOUT,
                    ' both parities use TRA1, and terms add straight into XOP, which was cleared
                    ' at the start.
                    For NT = 0 To nnx * 2 - 1
                        If NT Mod 2 = 1 Then
                            R2 = RTIP * (RTOP * RTIP) ^ (NT \ 2) * TRA1
                        Else
                            R2 = (RTOP * RTIP) ^ (NT / 2) * TRA1
                        End If
                        For J = 0 To MaxLENGTH - 1
                            For TUTL = 0 To NT * MaxLENGTH * EX
                                For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1

                                    NS = II + NT * MaxLENGTH + J

                                    If NS >= 0 And (NS < CInt(NoOfDataOfOneWave * SS)) And II - TUTL > 0 Then
                                        R1 = 1 / (NS + 1)
                                        XOP(NS) = XOP(NS) + XIP(II - TUTL) * R2 * R1
                                    End If

                                Next II

                            Next TUTL
                        Next J

                    Next NT

                End If
            Else
                ' Without CheckBox30, each output sample sums XIP over lags 0 to MaxLENGTH * nnx *
                ' 2. Each term is weighted by how many round trips its lag spans.
                For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                    DIP = 0

                    For NT = 0 To -MaxLENGTH * nnx * 2 Step -1
                        NS = NT + II

                        If NS >= 0 Then   '2.8.31
                            ' The lag is split into whole round trips of 2 * MaxLENGTH samples.
                            ' Lags in the second half of a trip carry one extra backing
                            ' reflection.
                            NOU = (-NT) \ (2 * MaxLENGTH)
                            ' Unary minus binds before Mod, so the remainder is taken of the
                            ' positive lag. With MaxLENGTH = 10, lag 25 gives NOU = 1 and
                            ' remainder 5, so the weight is RTOP*RTIP. Lag 35 gives NOU = 1 and
                            ' remainder 15, so the weight is RTIP*(RTOP*RTIP).
                            If (-NT Mod (2 * MaxLENGTH)) >= MaxLENGTH Then
                                DIP = DIP + XIP(NS) * RTIP * (RTOP * RTIP) ^ NOU
                            Else
                                DIP = DIP + XIP(NS) * (RTOP * RTIP) ^ NOU
                            End If

                        End If

                    Next NT
                    If (CheckBox2.Checked) Then
                        XOP(II) = DIP * TRA1
                    Else
                        XOP(II) = DIP * TRA1
                    End If

                Next II

                ' The backing option builds XTB from the same lag sum, with RTOP and RTIP swapped
                ' and TRA2 applied. It then spreads XTB into BTX and adds BTX onto XOP.
                If RefrectionInBackingBToolStripMenuItem.Checked Then
                    Array.Clear(XTB, 0, NoOfDataOfOneWave * SS)
                    For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                        DIP = 0

                        For NT = 0 To -MaxLENGTH * nnx * 2 Step -1
                            NS = NT + II

                            If NS >= 0 Then   '2.8.31
                                NOU = (-NT) \ (2 * MaxLENGTH)
                                If (-NT Mod (2 * MaxLENGTH)) >= MaxLENGTH Then
                                    ' Here the extra factor for the second half of a trip is RTOP,
                                    ' where the XOP sum above uses RTIP.
                                    DIP = DIP + XIP(NS) * RTOP * (RTIP * RTOP) ^ NOU
                                Else
                                    DIP = DIP + XIP(NS) * (RTIP * RTOP) ^ NOU
                                End If


                            End If
                        Next NT

                        If CheckBox2.Checked Then
                            XTB(II) = DIP * TRA2   'temp 
                        Else
                            XTB(II) = DIP * TRA2
                        End If


                    Next II

                    ' BTX is cleared because both echo loops below only add to it.
                    Array.Clear(BTX, 0, NoOfDataOfOneWave * SS)

                    'XTB PASSES THE CRYSTAL HERE
                    VolumeRatio = 1 - Val(TextBox44.Text)
                    ' Spread widths of the first and second backing echoes, with the second always
                    ' twice the first. A width of 0 or less skips the loops and leaves BTX at zero.
                    NX1 = 2 * Val(TextBox20.Text) * NoOfDataOfOneWave * Val(TextBox64.Text)
                    ' With TextBox20 = 1, 100 samples per wave and TextBox64 = 0.5, NX1 = 100 and
                    ' NX2 = 200. Assigning the Double product to an Integer rounds it.
                    NX2 = 4 * Val(TextBox20.Text) * NoOfDataOfOneWave * Val(TextBox64.Text)
                    VolumeRatio = 1 - Val(TextBox44.Text)

                    AMT = 0
                    Z = 0
                    ' PCK bounds the PCKN range and is the first argument to BinomialDistribution.
                    ' Multiplied by VolumeRatio, it is the first argument to PoissonDistribution.
                    PCK = Val(TextBox52.Text)
                    ' Delay of the first backing echo in samples. The second echo starts at 2 * JY.
                    JY = 2 * Val(TextBox20.Text) * NoOfDataOfOneWave
                    ' RadioButton18 is caught here, so the later ElseIf for it is never reached
                    ' while it is checked. In this branch the first loop only sums the clamped
                    ' weights into Z, so that the second loop can scale them to a total of 1.
                    If (RadioButton20.Checked Or RadioButton18.Checked) Then

                        For IX = 0 To NX1 - 1


                            ' Maps IX onto 0..PCK.
                            PCKN = Math.Round(PCK * IX / NX1)
                            If (RadioButton20.Checked) Then
                                AMT = BinomialDistribution(PCK, PCKN, VolumeRatio)

                            Else
                                AMT = PoissonDistribution(PCK * VolumeRatio, PCKN)

                            End If
                            If (AMT < 0) Then
                                AMT = 0
                            End If
                            Z = Z + AMT

                        Next IX
                        For IX = 0 To NX1 - 1
                            PCKN = Math.Round(PCK * IX / NX1)
                            If (RadioButton20.Checked) Then
                                AMT = BinomialDistribution(PCK, PCKN, VolumeRatio)
                            Else
                                AMT = PoissonDistribution(PCK * VolumeRatio, PCKN)
                            End If

                            If (AMT < 0) Then
                                AMT = 0
                            End If

                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    ' The first backing echo arrives JY + IX samples late and is
                                    ' subtracted, scaled by TRA2.
                                    BTX(II) = BTX(II) - TRA2 * AMT * XTB(NS) / Z
                                End If
                            Next II

                        Next IX

                        ' Z is reset so that the second, twice-as-wide echo is normalised over its
                        ' own weights.
                        Z = 0

                        For IX = 0 To NX2 - 1
                            PCKN = Math.Round(PCK * IX / NX2)
                            If (RadioButton20.Checked) Then
                                AMT = BinomialDistribution(PCK, PCKN, VolumeRatio)
                            Else
                                AMT = PoissonDistribution(VolumeRatio * PCK, PCKN)
                            End If
                            If (AMT < 0) Then
                                AMT = 0
                            End If
                            Z = Z + AMT

                        Next IX
                        For IX = 0 To NX2 - 1

                            PCKN = Math.Round(PCK * IX / NX2)
                            If (RadioButton20.Checked) Then

                                ' Second-echo weights carry an extra RTIP factor and are added,
                                ' delayed by 2 * JY + IX.
                                AMT = RTIP * TRA2 * BinomialDistribution(PCK, PCKN, VolumeRatio)

                            Else

                                AMT = RTIP * TRA2 * PoissonDistribution(PCK * VolumeRatio, PCKN)

                            End If


                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - 2 * JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) + AMT * XTB(NS) / Z

                                End If
                            Next II

                        Next IX
                    ElseIf (RadioButton17.Checked) Then

                        Z = 0
                        For IX = 0 To NX1 - 1

                            ' Weights come from NormalDistribution centred at NX1 / 2 and are
                            ' scaled by their sum Z.
                            AMT = NormalDistribution(NX1 / 2, NX1, IX)
                            Z = Z + AMT

                        Next IX

                        For IX = 0 To NX1 - 1

                            AMT = NormalDistribution(NX1 / 2, NX1, IX) / Z
                            If (AMT < 0) Then
                                AMT = 0
                            End If
                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) - TRA2 * AMT * XTB(NS)
                                End If
                            Next II
                        Next IX

                        ' The same signs and delays as the discrete branch apply here: minus TRA2
                        ' at JY, and plus RTIP*TRA2 at 2*JY.
                        Z = 0
                        For IX = 0 To NX2 - 1
                            AMT = NormalDistribution(NX2 / 2, NX2, IX)
                            Z = Z + AMT
                        Next IX
                        For IX = 0 To NX2 - 1


                            AMT = NormalDistribution(NX2 / 2, NX2, IX) / Z

                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - 2 * JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) + RTIP * TRA2 * AMT * XTB(NS)

                                End If
                            Next II
                        Next IX
                    ElseIf (RadioButton18.Checked) Then


                    ElseIf (RadioButton19.Checked) Then

                        Z = 0

                        ' Weights follow x^2 * exp(-x^2) with x = IX / NX1, sampled out to x = 3.
                        ' The peak therefore falls at IX = NX1 (x = 1), not at the start. The
                        ' 1/Sqrt(NX1) factor cancels when the weights are divided by Z.
                        For IX = 0 To 3 * NX1 - 1

                            AMT = (1 / Math.Sqrt(NX1)) * ((IX / NX1) ^ 2) * Math.Exp(-((IX / NX1) ^ 2))

                            If (AMT < 0) Then
                                AMT = 0
                            End If
                            Z = Z + AMT
                        Next IX


                        For IX = 0 To 3 * NX1 - 1

                            AMT = (1 / Math.Sqrt(NX1)) * ((IX / NX1) ^ 2) * Math.Exp(-((IX / NX1) ^ 2)) / Z

                            If (AMT < 0) Then
                                AMT = 0
                            End If

                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) - TRA2 * AMT * XTB(NS)
                                End If
                            Next II
                        Next IX

                        Z = 0

                        For IX = 0 To 3 * NX2 - 1

                            AMT = (1 / Math.Sqrt(NX2)) * ((IX / NX2) ^ 2) * Math.Exp(-((IX / NX2) ^ 2))

                            Z = Z + AMT
                        Next IX

                        For IX = 0 To 3 * NX2 - 1


                            AMT = (1 / Math.Sqrt(NX2)) * ((IX / NX2) ^ 2) * Math.Exp(-((IX / NX2) ^ 2)) / Z


                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - 2 * JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) + RTIP * TRA2 * AMT * XTB(NS)

                                End If
                            Next II
                        Next IX

                    ElseIf (RadioButton21.Checked) Then


                        Z = 0

                        For IX = 0 To 3 * NX1 - 1
                            ' Weights follow x^4 * exp(-x^2), which peaks at x = Sqrt(2), that is
                            ' near IX = 141 when NX1 = 100. The 1/NX1 factor cancels in the
                            ' division by Z.
                            AMT = (1 / NX1) * (IX / NX1) ^ 2 * (IX / NX1) ^ 2 * Math.Exp(-((IX / NX1) ^ 2))
                            If (AMT < 0) Then
                                AMT = 0
                            End If
                            Z = Z + AMT
                        Next IX

                        For IX = 0 To 3 * NX1 - 1
                            AMT = (1 / NX1) * (IX / NX1) ^ 2 * (IX / NX1) ^ 2 * Math.Exp(-((IX / NX1) ^ 2)) / Z

                            If (AMT < 0) Then
                                AMT = 0
                            End If


                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                                NS = II - IX - JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) - TRA2 * AMT * XTB(NS)

                                End If
                            Next II
                        Next IX


                        Z = 0
                        ''------------------------
                        For IX = 0 To 3 * NX2 - 1
                            AMT = (1 / NX2) * (IX / NX2) ^ 2 * (IX / NX2) ^ 2 * Math.Exp(-((IX / NX2) ^ 2))
                            Z = Z + AMT
                        Next IX
                        '-------------------------------------------
                        For IX = 0 To 3 * NX2 - 1
                            AMT = (1 / NX2) * (IX / NX2) ^ 2 * (IX / NX2) ^ 2 * Math.Exp(-((IX / NX2) ^ 2)) / Z

                            For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1   '2.6.20
                                NS = II - IX - 2 * JY
                                If (NS >= 0 And NS < CInt(NoOfDataOfOneWave * SS)) Then
                                    BTX(II) = BTX(II) + RTIP * TRA2 * AMT * XTB(NS)

                                End If
                            Next II
                        Next IX

                    End If
                    ' BTX is added onto the lag-sum XOP, which completes the backing option.
                    For II = 0 To CInt(NoOfDataOfOneWave * SS) - 1
                        XOP(II) = XOP(II) + BTX(II)
                    Next II

                End If     '2.6.20 MOVE****************************************
            End If
            '2.6.20 MOVE****************************************
            If CheckBox39.Checked Then

            End If

        End If


        ' CheckBox41 reshapes the finished XOP whichever model produced it. DistType is "N" unless
        ' CheckBox44 is checked.
        If CheckBox41.Checked Then
            vs = Val(TextBox75.Text)
            ' Int floors, so 0.257 of a wave at 100 samples per wave gives H2 = 25.
            H2 = Int(Val(TextBox25.Text) * NoOfDataOfOneWave)
            Array.Clear(XXX, 0, NoOfDataOfOneWave * SS)
            Dim DistType As String

            DistType = "N"

            If CheckBox44.Checked Then
                DistType = "POISON"
            End If
            CalcVelocityDistribution(XOP, XXX, H2, vs, NoOfDataOfOneWave, SS, 5, DistType)

            ' XXX was cleared before the call and is then copied over XOP, so XOP ends up holding
            ' whatever CalcVelocityDistribution leaves in XXX.
            Array.Copy(XXX, 0, XOP, 0, CInt(NoOfDataOfOneWave * SS))
        End If

    End Sub

    ''' <summary>
    ''' Plots BTX in PictureBox2 in blue, labelled unless CheckBox5 is checked.
    ''' </summary>
    Private Sub DispBackingToX()
        Dim SS As Integer
        Dim MinVal As Double
        Dim MaxVal As Double
        Dim SL As String
        SS = Val(TextBox15.Text)
        SL = "Backing to Xtal"
        If (CheckBox5.Checked = True) Then
            SL = ""
        End If
        Functions1.calcMaxMin(BTX, NoOfDataOfOneWave * SS, MaxVal, MinVal)

        ' When CheckBox2 is checked, the range is auto-scaled and stored. When it is unchecked,
        ' the stored range is divided by the zoom field.
        If (CheckBox2.Checked = True) Then
            OLD_Max_BT = MaxVal
            OLD_Min_BT = MinVal
        Else
            ' A stored max of 2 with TextBox21 = 4 gives 0.5, which zooms the view in fourfold.
            MaxVal = OLD_Max_BT / Val(TextBox21.Text)
            MinVal = OLD_Min_BT / Val(TextBox21.Text)
        End If
        ' Unless CheckBox14 is checked, the box is cleared first. When it is checked, the new
        ' trace is drawn over what is already there.
        If (isDebug = True And (isForcedGraphBackColor = False)) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox2, Pic2BackColor)
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox2, Pic2BackColor)
            End If
        End If
        ' When the range comes back as 0 and 0, nothing is drawn.
        If MaxVal <> 0 Or MinVal <> 0 Then
            Call DrawData(Me.PictureBox2, BTX, 0, NoOfDataOfOneWave * SS, NoOfDataOfOneWave, Color.Blue, MaxVal, MinVal, SL, 0, LargeScalePitch, Color.LightGray)
        End If

    End Sub

    ''' <summary>
    ''' Plots XTB in PictureBox3 in red with its own stored range and TextBox40 as the zoom divisor.
    ''' DispIntPress draws into the same box, so with CheckBox14 checked the two traces can be
    ''' overlaid.
    ''' </summary>
    Private Sub DispXToBacking()
        Dim SS As Integer
        Dim MaxVal As Double
        Dim MinVal As Double
        Dim SL As String

        SS = Val(TextBox15.Text)
        SL = "X'tal to Backing"
        If (CheckBox5.Checked = True) Then
            SL = ""
        End If
        Functions1.calcMaxMin(XTB, NoOfDataOfOneWave * SS, MaxVal, MinVal)
        If (CheckBox2.Checked = True) Then
            OLD_Max_TB = MaxVal
            OLD_Min_TB = MinVal
        Else
            MaxVal = OLD_Max_TB / Val(TextBox40.Text)
            MinVal = OLD_Min_TB / Val(TextBox40.Text)
        End If

        If (isDebug = True And (isForcedGraphBackColor = False)) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox3, Pic3BackColor)
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox3, Pic3BackColor)
            End If
        End If

        If MaxVal <> 0 Or MinVal <> 0 Then
            Call DrawData(Me.PictureBox3, XTB, 0, NoOfDataOfOneWave * SS, NoOfDataOfOneWave, Color.Red, MaxVal, MinVal, SL, 0, LargeScalePitch, Color.LightGray)
        End If
    End Sub
    ''' <summary>
    ''' Plots XOP in PictureBox4 in cForeColor. It shares the TextBox21 zoom field with
    ''' DispBackingToX but keeps its own stored range in Old_Max_OP and Old_Min_OP.
    ''' </summary>
    Private Sub DispOutputPress()
        Dim SS As Integer
        Dim MinVal As Double
        Dim MaxVal As Double
        Dim SL As String
        SS = Val(TextBox15.Text)
        SL = "X'tal Output Pressure"
        If (CheckBox5.Checked = True) Then
            SL = ""
        End If
        Functions1.calcMaxMin(XOP, NoOfDataOfOneWave * SS, MaxVal, MinVal)

        If (CheckBox2.Checked = True) Then
            Old_Max_OP = MaxVal
            Old_Min_OP = MinVal
        Else
            MaxVal = Old_Max_OP / Val(TextBox21.Text)
            MinVal = Old_Min_OP / Val(TextBox21.Text)
        End If

        If (isDebug = True And (isForcedGraphBackColor = False)) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox4, Pic4BackColor)
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox4, Pic4BackColor)
            End If
        End If
        If MaxVal <> 0 Or MinVal <> 0 Then

            Call DrawData(Me.PictureBox4, XOP, 0, NoOfDataOfOneWave * SS, NoOfDataOfOneWave, cForeColor, MaxVal, MinVal, SL, 0, LargeScalePitch, Color.LightGray)
        End If
    End Sub

    ''' <summary>
    ''' Computes XIP as a scaled first difference of XCR. For example, GK = 0.5 / 2 = 0.25 with
    ''' XCR(4) = 3 and XCR(3) = 1 gives XIP(4) = 0.5. The loop starts at 1, so XIP(0) stays zero
    ''' from the clear, which the windowed sums in CalcOutputPress rely on.
    ''' </summary>
    Public Sub CalcIntPress()
        Dim SS As Integer
        Dim I As Integer
        Dim GK As Double
        SS = Val(TextBox15.Text)
        ' Scale is 0.5 divided by the value that also sets MaxLENGTH.
        GK = 0.5 / Val(TextBox3.Text)
        Array.Clear(XIP, 0, NoOfDataOfOneWave * SS)

        For I = 1 To CInt(NoOfDataOfOneWave * SS) - 1
            XIP(I) = GK * (XCR(I) - XCR(I - 1))

        Next I

    End Sub

    ''' <summary>
    ''' Plots XIP in PictureBox3 with TextBox40 as the zoom divisor and its own stored range in
    ''' Old_Max_IP and Old_Min_IP.
    ''' </summary>
    Private Sub DispIntPress()
        Dim SS As Integer
        Dim MinVal As Double
        Dim MaxVal As Double
        Dim SL As String

        SS = Val(TextBox15.Text)
        SL = "X'tal Generated Pressure"
        If (CheckBox5.Checked = True) Then
            SL = ""
        End If
        Functions1.calcMaxMin(XIP, NoOfDataOfOneWave * SS, MaxVal, MinVal)

        If (CheckBox2.Checked = True) Then
            Old_Max_IP = MaxVal
            Old_Min_IP = MinVal
        Else
            MaxVal = Old_Max_IP / Val(TextBox40.Text)
            MinVal = Old_Min_IP / Val(TextBox40.Text)
        End If
        If (isDebug = True And (isForcedGraphBackColor = False)) Then
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox3, Pic3BackColor)
            End If
        Else
            If CheckBox14.Checked = False Then
                Call DrawDataCLEAR(PictureBox3, Pic3BackColor)
            End If
        End If
        If MaxVal <> 0 Or MinVal <> 0 Then

            Call DrawData(Me.PictureBox3, XIP, 0, NoOfDataOfOneWave * SS, _
            NoOfDataOfOneWave, cForeColor, MaxVal, MinVal, SL, 0, LargeScalePitch, Color.LightGray)

        End If
    End Sub

End Class
