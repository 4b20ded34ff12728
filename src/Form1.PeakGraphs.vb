' Redraws the two peak graphs and handles the inputs that trigger recalculation.
' DrawPeek1/DrawPeek2 and DrawZPeek1/DrawZPeek2 each copy the array pair selected in ListBox1 or
' ListBox2 and draw it on PictureBox11 or PictureBox12 through DrawPeek. They do nothing until
' bPeekCalced is set. CheckBox11 inverts the negative curve in all four and redraws the family
' chosen by the first letter of sPeekType. The text box, radio button and check box handlers call
' CalcAndDisp only once bStartUpFlg is False, so setting controls during startup does not
' recalculate.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the pair selected in ListBox1 on PictureBox11 with the "LINEARZ" chart title. The
    ''' title text also carries sPeekType and the Z start, stop and middle strings.
    ''' </summary>
    Private Sub DrawZPeek1()
        If bPeekCalced = False Then Exit Sub

        Dim NXI(), PXI(), NYI() As Double
        ' Each array has upper bound iCurveDotNumber, so it holds iCurveDotNumber+1 elements. Only
        ' the first iCurveDotNumber are copied or negated, so the last element stays 0.0.
        ReDim NXI(iCurveDotNumber), PXI(iCurveDotNumber), NYI(iCurveDotNumber)

        Dim charTitle As String = "LINEARZ"
        Dim TitleName As String = ListBox1.SelectedItem
        ' For example, item "A", sPeekType "Z", start "1", stop "5" and middle "3" give the title
        ' "AZ:1:5:3".
        TitleName += sPeekType + ":" + sZstart + ":" + sZstop + ":" + sZmiddle

        ' Indexes 0 to 9 each pick a positive and a negative array. Any other index, including -1
        ' when nothing is selected, falls back to the index-0 pair.
        Select Case ListBox1.SelectedIndex
            Case 0
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
            Case 1
                Array.Copy(PPXCR, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCR, NYI, iCurveDotNumber)
            Case 2
                Array.Copy(PPXIP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXIP, NYI, iCurveDotNumber)
            Case 3
                Array.Copy(PPXOP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXOP, NYI, iCurveDotNumber)
            Case 4
                Array.Copy(PPXDO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDO, NYI, iCurveDotNumber)
            Case 5
                Array.Copy(PPXCO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCO, NYI, iCurveDotNumber)
            Case 6
                Array.Copy(PPXDI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDI, NYI, iCurveDotNumber)
            Case 7
                Array.Copy(PPXXI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXXI, NYI, iCurveDotNumber)
            Case 8
                Array.Copy(PPXII, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXII, NYI, iCurveDotNumber)
            Case 9
                Array.Copy(PPXAI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXAI, NYI, iCurveDotNumber)
            Case Else
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
        End Select

        Dim pMax, pMin, nMax, nMin As Double
        'スタート位置とストップ位置を求める
        Functions1.calcMaxMin(PXI, iCurveDotNumber, pMax, pMin)
        ' Only pMax and nMin are passed on to DrawPeek; they set the vertical bounds of the plot.
        Functions1.calcMaxMin(NYI, iCurveDotNumber, nMax, nMin)

        If isDebug Then
            DrawDataCLEAR(PictureBox11, Color.White)
        Else
            DrawDataCLEAR(PictureBox11, Color.Honeydew)
        End If

        If CheckBox11.Checked Then
            ' Example: with pMax = 2 and nMin = -3, the mirrored curve peaks at 3, so the bounds
            ' become Math.Max(2, 3) = 3 and 0.0.
            For I = 0 To iCurveDotNumber - 1
                NXI(I) = -1.0 * NYI(I)
            Next
            ' When inverted, the flipped curve's bound becomes -nMin and is compared with pMax, and
            ' the larger one is used, with 0.0 in the second slot.
            DrawPeek(PictureBox11, PXI, NXI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, Math.Max(pMax, -1.0 * nMin), 0.0, TitleName)
        Else
            ' Without inversion the bounds are pMax and nMin unchanged, so the negative curve
            ' keeps its sign below the positive one.
            DrawPeek(PictureBox11, PXI, NYI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, pMax, nMin, TitleName)
        End If

    End Sub
    ''' <summary>
    ''' Same steps as DrawZPeek1, but it reads ListBox2 and draws on PictureBox12, with a MistyRose
    ''' background outside debug mode. The inversion still follows CheckBox11, so both graphs flip
    ''' together.
    ''' </summary>
    Private Sub DrawZPeek2()
        If bPeekCalced = False Then Exit Sub

        Dim NXI(), PXI(), NYI() As Double
        ReDim NXI(iCurveDotNumber), PXI(iCurveDotNumber), NYI(iCurveDotNumber)

        Dim charTitle As String = "LINEARZ"
        Dim TitleName As String = ListBox2.SelectedItem
        TitleName += sPeekType + ":" + sZstart + ":" + sZstop + ":" + sZmiddle

        Select Case ListBox2.SelectedIndex
            Case 0
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
            Case 1
                Array.Copy(PPXCR, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCR, NYI, iCurveDotNumber)
            Case 2
                Array.Copy(PPXIP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXIP, NYI, iCurveDotNumber)
            Case 3
                Array.Copy(PPXOP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXOP, NYI, iCurveDotNumber)
            Case 4
                Array.Copy(PPXDO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDO, NYI, iCurveDotNumber)
            Case 5
                Array.Copy(PPXCO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCO, NYI, iCurveDotNumber)
            Case 6
                Array.Copy(PPXDI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDI, NYI, iCurveDotNumber)
            Case 7
                Array.Copy(PPXXI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXXI, NYI, iCurveDotNumber)
            Case 8
                Array.Copy(PPXII, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXII, NYI, iCurveDotNumber)
            Case 9
                Array.Copy(PPXAI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXAI, NYI, iCurveDotNumber)
            Case Else
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
        End Select

        Dim pMax, pMin, nMax, nMin As Double
        'スタート位置とストップ位置を求める
        Functions1.calcMaxMin(PXI, iCurveDotNumber, pMax, pMin)
        Functions1.calcMaxMin(NYI, iCurveDotNumber, nMax, nMin)

        If isDebug Then
            DrawDataCLEAR(PictureBox12, Color.White)
        Else
            DrawDataCLEAR(PictureBox12, Color.MistyRose)
        End If

        If CheckBox11.Checked Then
            For I = 0 To iCurveDotNumber - 1
                NXI(I) = -1.0 * NYI(I)
            Next
            DrawPeek(PictureBox12, PXI, NXI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, Math.Max(pMax, -1.0 * nMin), 0.0, TitleName)
        Else
            DrawPeek(PictureBox12, PXI, NYI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, pMax, nMin, TitleName)
        End If

    End Sub
    ''' <summary>
    ''' Same steps as DrawZPeek1 for ListBox1 and PictureBox11. It differs only in the "LINEAR"
    ''' chart title and in a title that appends sPeekType without the Z positions.
    ''' </summary>
    Private Sub DrawPeek1()
        If bPeekCalced = False Then Exit Sub

        Dim NXI(), PXI(), NYI() As Double
        ReDim NXI(iCurveDotNumber), PXI(iCurveDotNumber), NYI(iCurveDotNumber)

        Dim charTitle As String = "LINEAR"
        Dim TitleName As String = ListBox1.SelectedItem
        ' For example, item "A" with sPeekType "T" gives "AT".
        TitleName = TitleName + sPeekType

        Select Case ListBox1.SelectedIndex
            Case 0
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
            Case 1
                Array.Copy(PPXCR, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCR, NYI, iCurveDotNumber)
            Case 2
                Array.Copy(PPXIP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXIP, NYI, iCurveDotNumber)
            Case 3
                Array.Copy(PPXOP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXOP, NYI, iCurveDotNumber)
            Case 4
                Array.Copy(PPXDO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDO, NYI, iCurveDotNumber)
            Case 5
                Array.Copy(PPXCO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCO, NYI, iCurveDotNumber)
            Case 6
                Array.Copy(PPXDI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDI, NYI, iCurveDotNumber)
            Case 7
                Array.Copy(PPXXI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXXI, NYI, iCurveDotNumber)
            Case 8
                Array.Copy(PPXII, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXII, NYI, iCurveDotNumber)
            Case 9
                Array.Copy(PPXAI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXAI, NYI, iCurveDotNumber)
            Case Else
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
        End Select

        Dim pMax, pMin, nMax, nMin As Double
        'スタート位置とストップ位置を求める
        Functions1.calcMaxMin(PXI, iCurveDotNumber, pMax, pMin)
        Functions1.calcMaxMin(NYI, iCurveDotNumber, nMax, nMin)

        If isDebug Then
            DrawDataCLEAR(PictureBox11, Color.White)
        Else
            DrawDataCLEAR(PictureBox11, Color.Honeydew)
        End If

        If CheckBox11.Checked Then
            For I = 0 To iCurveDotNumber - 1
                NXI(I) = -1.0 * NYI(I)
            Next
            DrawPeek(PictureBox11, PXI, NXI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, Math.Max(pMax, -1.0 * nMin), 0.0, TitleName)
        Else
            DrawPeek(PictureBox11, PXI, NYI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, pMax, nMin, TitleName)
        End If

    End Sub

    ''' <summary>
    ''' ListBox2/PictureBox12 counterpart of DrawPeek1, with the MistyRose background outside debug
    ''' mode.
    ''' </summary>
    Private Sub DrawPeek2()
        If bPeekCalced = False Then Exit Sub

        Dim NXI(), PXI(), NYI() As Double
        ReDim NXI(iCurveDotNumber), PXI(iCurveDotNumber), NYI(iCurveDotNumber)

        Dim charTitle As String = "LINEAR"
        Dim TitleName As String = ListBox2.SelectedItem
        TitleName = TitleName + sPeekType

        Select Case ListBox2.SelectedIndex
            Case 0
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
            Case 1
                Array.Copy(PPXCR, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCR, NYI, iCurveDotNumber)
            Case 2
                Array.Copy(PPXIP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXIP, NYI, iCurveDotNumber)
            Case 3
                Array.Copy(PPXOP, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXOP, NYI, iCurveDotNumber)
            Case 4
                Array.Copy(PPXDO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDO, NYI, iCurveDotNumber)
            Case 5
                Array.Copy(PPXCO, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXCO, NYI, iCurveDotNumber)
            Case 6
                Array.Copy(PPXDI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXDI, NYI, iCurveDotNumber)
            Case 7
                Array.Copy(PPXXI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXXI, NYI, iCurveDotNumber)
            Case 8
                Array.Copy(PPXII, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXII, NYI, iCurveDotNumber)
            Case 9
                Array.Copy(PPXAI, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXAI, NYI, iCurveDotNumber)
            Case Else
                Array.Copy(PPXX, PXI, iCurveDotNumber)  'こうしないとデータが変わる
                Array.Copy(NPXX, NYI, iCurveDotNumber)
        End Select

        Dim pMax, pMin, nMax, nMin As Double
        'スタート位置とストップ位置を求める
        Functions1.calcMaxMin(PXI, iCurveDotNumber, pMax, pMin)
        Functions1.calcMaxMin(NYI, iCurveDotNumber, nMax, nMin)

        If isDebug Then
            DrawDataCLEAR(PictureBox12, Color.White)
        Else
            DrawDataCLEAR(PictureBox12, Color.MistyRose)
        End If

        If CheckBox11.Checked Then
            For I = 0 To iCurveDotNumber - 1
                NXI(I) = -1.0 * NYI(I)
            Next
            DrawPeek(PictureBox12, PXI, NXI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, Math.Max(pMax, -1.0 * nMin), 0.0, TitleName)
        Else
            DrawPeek(PictureBox12, PXI, NYI, iCurveDotNumber, iCurveOneLamda, Color.Blue, Color.Red, "LINE", charTitle, pMax, nMin, TitleName)
        End If
    End Sub


    ''' <summary>
    ''' Redraws both graphs of the family matching the first letter of sPeekType: "T" for the linear
    ''' pair, "Z" for the Z pair. With any other first letter the toggle redraws nothing until the
    ''' next draw.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        If Mid(sPeekType, 1, 1) = "T" Then
            DrawPeek1()
            DrawPeek2()
        End If
        If Mid(sPeekType, 1, 1) = "Z" Then
            DrawZPeek1()
            DrawZPeek2()
        End If
    End Sub

    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged

    End Sub



    Private Sub ＦｉｌｅToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ＦｉｌｅToolStripMenuItem.Click

    End Sub


    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ' The save runs only after peaks have been calculated; before that the menu item does
        ' nothing.
        If bPeekCalced Then DataSave("PEEKS")
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set. Testing
    ''' Checked makes a switch recalculate once, not twice.
    ''' </summary>
    Private Sub RadioButton15_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton15.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton15.Checked Then
                CalcAndDisp()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guard as RadioButton15, so switching between the two buttons runs CalcAndDisp once.
    ''' </summary>
    Private Sub RadioButton16_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton16.CheckedChanged
        If bStartUpFlg = False Then
            If RadioButton16.Checked Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox38_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox38.KeyUp
        ' When the returned text differs from the old text, TextChanged follows and recalculates.
        ' Keys that leave the text unchanged raise no recalculation.
        TextBox38.Text = KeyUpDownChangeTextData(TextBox38.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox38_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox38.MouseWheel
        TextBox38.Text = MouseWheelChangeTextData(TextBox38.Text, e.Delta, 0.001, 99.99)
    End Sub

    ''' <summary>
    ''' Every text change, including each typed character, recalculates once startup is over.
    ''' </summary>
    Private Sub TextBox38_TextChanged(sender As Object, e As EventArgs) Handles TextBox38.TextChanged
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox39_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox39.KeyUp
        ' Same stepping arguments as TextBox38.
        TextBox39.Text = KeyUpDownChangeTextData(TextBox39.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox39_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox39.MouseWheel
        TextBox39.Text = MouseWheelChangeTextData(TextBox39.Text, e.Delta, 0.001, 99.99)
    End Sub

    Private Sub TextBox39_TextChanged(sender As Object, e As EventArgs) Handles TextBox39.TextChanged
        ' Recalculates on every change after startup, as TextBox38 does.
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub


    Private Sub TypeTToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim Mojiretsu As String
        ' The prompt offers the current size as a base-2 exponent, rounded by Format "0". For
        ' example, 1024 points show as "10".
        Mojiretsu = InputBox("Please input resolution for one wave N", "Resolution", Format(Math.Log(NoOfDataOfOneWave) / Math.Log(2.0), "0"))
        ' Only exponents strictly between 2 and 16 are taken.
        If Val(Mojiretsu) > 2.0 And Val(Mojiretsu) < 16.0 Then
            ' Entering 12 sets 4096. Cancel returns an empty string and non-numeric text gives Val
            ' 0; both fail the range test and leave the value unchanged.
            NoOfDataOfOneWave = 2.0 ^ (Val(Mojiretsu))
        End If

    End Sub

    Private Sub DistributionDToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TextBox40_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox40.KeyUp
        If e.KeyCode = Keys.Up Then
            ' Up doubles and Down halves; PageUp (Prior) multiplies by ten and PageDown (Next)
            ' divides by ten. Str puts a leading space before positive numbers, and the " 1e13"
            ' text below matches that.
            TextBox40.Text = Str(Val(TextBox40.Text) * 2.0)

        ElseIf e.KeyCode = Keys.Prior Then

            TextBox40.Text = Str(Val(TextBox40.Text) * 10.0)
        ElseIf e.KeyCode = Keys.Down Then
            TextBox40.Text = Str(Val(TextBox40.Text) / 2.0)
        ElseIf e.KeyCode = Keys.Next Then
            TextBox40.Text = Str(Val(TextBox40.Text) / 10.0)
        Else
            ' Any other key returns here, so typing is never rewritten or clamped by this handler.
            Exit Sub
        End If
        ' After a step, the key handler clamps to the same range of 1e-13 to 1e13 as the wheel
        ' handler; a typed value is left as it is.
        If Val(TextBox40.Text) < 0.0000000000001 Then TextBox40.Text = "1e-13"
        ' Example: 5e12 with PageUp becomes 5e13, which is over the limit, so the text becomes "
        ' 1e13". Zero and negative values fall below 1e-13 and become "1e-13".
        If Val(TextBox40.Text) > 10000000000000.0 Then TextBox40.Text = " 1e13"
    End Sub

    Private Sub TextBox40_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox40.MouseWheel
        If bStartUpFlg = False Then
            Dim DD As Double

            DD = Val(TextBox40.Text)

            ' The wheel step grows by ten for each decade of the current value, so one notch
            ' changes roughly the second significant digit.
            If Math.Abs(DD) <= 0.0007 Then
                ' The wheel reports 120 per notch, so this step is 1e-5 per notch and is left
                ' unrounded. Format below still cuts the value to two significant digits.
                DD += e.Delta / 12000000.0
            ElseIf Math.Abs(DD) <= 0.007 Then
                DD += e.Delta / 1200000
                ' CLng rounds to the nearest whole number, so the value snaps to a 0.0001 grid.
                ' This removes floating-point residue before formatting.
                DD = (CLng(10000 * DD) \ 1) * 0.0001
            ElseIf Math.Abs(DD) <= 0.07 Then
                DD += e.Delta / 120000
                DD = (CLng(1000 * DD) \ 1) * 0.001
            ElseIf Math.Abs(DD) <= 0.7 Then
                DD += e.Delta / 12000
                DD = (CLng(100 * DD) \ 1) * 0.01
            ElseIf Math.Abs(DD) <= 7 Then
                DD += e.Delta / 1200
                ' Example: 3.0 with one notch up gives 3.0 + 120/1200 = 3.1. CLng(31) * 0.1 = 3.1,
                ' which is shown as "3.1e0".
                DD = (CLng(10 * DD) \ 1) * 0.1
            ElseIf Math.Abs(DD) <= 70 Then
                DD += e.Delta / 120
                DD = CLng(DD) \ 1 * 1
            ElseIf Math.Abs(DD) <= 700 Then
                DD += e.Delta / 12
                ' Between 70 and 700 each notch adds 10, and the integer division truncates toward
                ' zero to a multiple of 10.
                DD = (CLng(DD) \ 10) * 10
            Else
                DD += e.Delta / 1.2
                ' Above 700 each notch adds 100, truncated to a multiple of 100. Format then keeps
                ' two significant digits, so 1234 is shown as "1.2e3".
                DD = (CLng(DD) \ 100) * 100
            End If

            ' Setting the text raises TextChanged, which recalculates unless CheckBox2 is checked.
            ' A clamp below can set the text, and recalculate, a second time.
            TextBox40.Text = Format(DD, "0.0e0")
            If Val(TextBox40.Text) < 0.0000000000001 Then TextBox40.Text = "1e-13"
            If Val(TextBox40.Text) > 10000000000000.0 Then TextBox40.Text = " 1e13"
        End If
    End Sub

    ''' <summary>
    ''' TextBox40 also triggers a recalculation after a key step or wheel move, because those
    ''' handlers assign Text.
    ''' </summary>
    Private Sub TextBox40_TextChanged(sender As Object, e As EventArgs) Handles TextBox40.TextChanged
        If bStartUpFlg = False Then
            ' While CheckBox2 is checked, edits here do not recalculate.
            If CheckBox2.Checked = False Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' TimerOflistbox3 is a shared countdown: each tick lowers it by one. ListBox3 is hidden
        ' and the timer stopped only on the tick where it reaches exactly zero.
        TimerOflistbox3 -= 1
        If TimerOflistbox3 = 0 Then
            ListBox3.Hide()
            Timer1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables TextBox10, 38, 39 and 41 together. Changing Enabled raises no
    ''' TextChanged, so the explicit CalcAndDisp below is what applies the toggle.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox13.CheckedChanged
        If Me.CheckBox13.Checked Then
            TextBox10.Enabled = True
            TextBox38.Enabled = True
            TextBox39.Enabled = True
            TextBox41.Enabled = True
        Else
            TextBox10.Enabled = False
            TextBox38.Enabled = False
            TextBox39.Enabled = False
            TextBox41.Enabled = False
        End If

        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox41_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox41.KeyUp
        ' When the text changes, TextChanged recalculates, as for TextBox38.
        TextBox41.Text = KeyUpDownChangeTextData(TextBox41.Text, e.KeyCode, 0.01, 1, 0.01, 0.1)
    End Sub

    Private Sub TextBox41_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox41.MouseWheel
        If bStartUpFlg = False Then
            Dim DD As Double

            DD = Val(TextBox41.Text)

            ' Below 0.3 each notch moves the value by 0.01, above that by 0.1.
            If Math.Abs(DD) <= 0.3 Then
                DD += e.Delta / 12000.0
                ' CLng rounds to the nearest whole number, so residue such as 0.26000000001 snaps
                ' to exactly 0.26.
                DD = (CLng(DD * 100) \ 1) / 100.0
            Else
                DD += e.Delta / 1200
                DD = (CLng(DD * 10) \ 1) / 10.0
            End If
            TextBox41.Text = Format(DD, "0.00")
            ' The result is clamped to the range -1 to 1 using the fixed texts "-1.0" and "1.00";
            ' each assignment recalculates through TextChanged.
            If Val(TextBox41.Text) < -1.0 Then TextBox41.Text = "-1.0"
            If Val(TextBox41.Text) > 1.0 Then TextBox41.Text = "1.00"

        End If
    End Sub

    Private Sub TextBox41_TextChanged(sender As Object, e As EventArgs) Handles TextBox41.TextChanged
        ' Recalculates on every change after startup, whether typed, stepped by a key or set by
        ' the wheel.
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub


    ''' <summary>
    ''' Resets the stored max/min pairs for AI, II, XI, IP, DI, CO, DO and OP to +1 and -1, then
    ''' calls CalcAndDisp to redisplay.
    ''' </summary>
    Private Sub ResetGraphGain()
        Old_Max_AI = 1.0
        Old_Min_AI = -1.0
        Old_Max_II = 1.0
        Old_Min_II = -1.0
        Old_Max_XI = 1.0
        Old_Min_XI = -1.0
        Old_Max_IP = 1.0
        Old_Min_IP = -1.0
        Old_Max_DI = 1.0
        Old_Min_DI = -1.0

        Old_Max_CO = 1.0
        Old_Min_CO = -1.0
        Old_Max_DO = 1.0
        Old_Min_DO = -1.0
        Old_Max_OP = 1.0
        Old_Min_OP = -1.0
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' ZvsPeek runs only after startup has finished; clicks before then are ignored.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If bStartUpFlg = False Then
            ZvsPeek()
        End If
    End Sub

End Class
