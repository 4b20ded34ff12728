' Handles a group of form controls that step numeric text boxes with arrow keys, page keys and the
' mouse wheel, and that recalculate through CalcAndDisp or related display routines when a value
' changes. It also covers a value inspector that reads one element of a chosen array, a pop-up
' list (ListBox3) that fills layer text boxes from preset entries, and menu items that capture a
' screen region into CapImage for saving or printing. bStartUpFlg is the shared guard: most
' TextChanged and CheckedChanged handlers here skip recalculation while it is True, so code that
' fills several boxes at once sets it, writes the boxes, clears it and calls CalcAndDisp once.
' Each pop-up list records the box that opened it in CurrentItemforList3 or CurrentItemforList5,
' and its countdown field is reset to 20 whenever the list is opened or used.
Partial Public Class Form1
    Inherits Form

    Private Sub TextBox64_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox64.MouseWheel
        TextBox64.Text = MouseWheelChangeTextData(TextBox64.Text, e.Delta, 0.001, 0.2)
    End Sub

    Private Sub TextBox64_TextChanged(sender As Object, e As EventArgs) Handles TextBox64.TextChanged
        ' Recalculates only after startup and only while CheckBox32 is checked, so editing this
        ' value with the option off changes nothing on screen.
        If Not bStartUpFlg Then If CheckBox32.Checked Then CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Steps the array index by 1 with the arrow keys and by 100 with the page keys, keeping it
    ''' within 0 to 32767. The page-key conditions are strict: 150 with PageDown gives 50, but 50
    ''' with PageDown stays 50, and 32700 with PageUp stays 32700 because it is not below 32668.
    ''' </summary>
    Private Sub TextBox65_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox65.KeyUp
        Dim iDat As Integer
        ' Val returns a Double, and assigning it to an Integer rounds it, so "12.7" becomes 13;
        ' non-numeric text gives 0.
        iDat = Val(TextBox65.Text)
        If (e.KeyCode = Keys.Up And iDat < 32767) Then iDat += 1
        If (e.KeyCode = Keys.Down And iDat > 0) Then iDat -= 1
        If (e.KeyCode = Keys.PageUp And iDat < 32768 - 100) Then iDat += 100
        If (e.KeyCode = Keys.PageDown And iDat > 100) Then iDat -= 100
        ' Writing the text back normalises what was typed to a whole number, so "7.4" is shown as
        ' "7" after any key is released.
        TextBox65.Text = Format(iDat, "0")
    End Sub

    ''' <summary>
    ''' One wheel notch (Delta 120) moves the index by one. Unlike the key handler, the upper bound
    ''' here is maxdata rather than 32767. Example: 10 with Delta -240 gives 8.
    ''' </summary>
    Private Sub TextBox65_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox65.MouseWheel
        Dim dDat As Double
        dDat = Val(TextBox65.Text)
        dDat = dDat + e.Delta / 120
        If dDat < 0 Then dDat = 0
        If dDat > maxdata Then dDat = maxdata
        TextBox65.Text = Format(CInt(dDat), "0")
    End Sub

    Private Sub TextBox65_TextChanged(sender As Object, e As EventArgs) Handles TextBox65.TextChanged
        ' A new index re-reads the selected array through DispValue, except during startup.
        If Not bStartUpFlg Then DispValue()
    End Sub

    Private Sub ListBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox4.SelectedIndexChanged
        ' No startup guard here, so a change of selection always refreshes Label44 at once.
        DispValue()
    End Sub
    ''' <summary>
    ''' Reads the index from TextBox65, picks the array named by the ListBox4 selection and shows
    ''' that element in Label44. If no item is selected or the name matches no case, dVal keeps its
    ''' default of 0 and "0.000" is shown. The list item "DSTR" reads DSTRBTN, not an array of the
    ''' same name.
    ''' </summary>
    Sub DispValue()
        Dim iNo As Integer
        Dim dVal As Double

        iNo = Val(TextBox65.Text)
        Select Case ListBox4.SelectedItem
            Case "XXX"
                dVal = XXX(iNo)
            Case "XXY"
                dVal = XXY(iNo)
            Case "XEXT"
                dVal = XEXT(iNo)
            Case "XF"
                dVal = XF(iNo)
            Case "XX"
                dVal = XX(iNo)
            Case "XCR"
                dVal = XCR(iNo)
            Case "XIP"
                dVal = XIP(iNo)
            Case "XOP"
                dVal = XOP(iNo)
            Case "XTB"
                dVal = XTB(iNo)
            Case "BTX"
                dVal = BTX(iNo)
            Case "XDO"
                dVal = XDO(iNo)
            Case "XCO"
                dVal = XCO(iNo)
            Case "XCI"
                dVal = XCI(iNo)
            Case "XDI"
                dVal = XDI(iNo)
            Case "XXI"
                dVal = XXI(iNo)
            Case "XII"
                dVal = XII(iNo)
            Case "XAI"
                dVal = XAI(iNo)
            Case "XFsp"
                dVal = XFsp(iNo)
            Case "XFx"
                dVal = XFx(iNo)
            Case "XFy"
                dVal = XFy(iNo)
            Case "XFx2"
                dVal = XFx2(iNo)
            Case "XFy2"
                dVal = XFy2(iNo)
            Case "DSTR"
                dVal = DSTRBTN(iNo)

        End Select
        If dVal > 1000 And 0 Then
            Label44.Text = Format(dVal, "0.00e00")

        Else
            ' Shows three decimals, so 1234.5678 appears as "1234.568".
            Label44.Text = Format(dVal, "0.000")
        End If


    End Sub
    ''' <summary>
    ''' Steps by 0.01 with the arrow keys and by 0.1 with the page keys. Each step is allowed only
    ''' below or above a threshold, which keeps the value near 0.01 to 1.2: Up works only below
    ''' 1.19, so 1.19 goes to 1.20 and stops there; PageUp works only below 1.1, so 1.05 goes to
    ''' 1.15.
    ''' </summary>
    Private Sub TextBox66_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox66.KeyUp
        Dim dDat As Double
        dDat = Val(TextBox66.Text)
        If (e.KeyCode = Keys.Up And dDat < 1.19) Then dDat += 0.01
        If (e.KeyCode = Keys.Down And dDat > 0.01) Then dDat -= 0.01
        If (e.KeyCode = Keys.PageUp And dDat < 1.1) Then dDat += 0.1
        If (e.KeyCode = Keys.PageDown And dDat > 0.1) Then dDat -= 0.1
        TextBox66.Text = Format(dDat, "0.00")
    End Sub

    ''' <summary>
    ''' Dividing Delta by 12000 makes one notch (120) worth 0.01; for example, 0.50 with Delta 240
    ''' gives 0.52. Results below 0.01 are set to 0, and results above 1.2 are clamped to 1.2.
    ''' </summary>
    Private Sub TextBox66_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox66.MouseWheel
        Dim dDat As Double
        dDat = Val(TextBox66.Text)
        dDat = dDat + e.Delta / 12000
        If dDat < 0.01 Then dDat = 0

        If dDat > 1.2 Then dDat = 1.2
        TextBox66.Text = Format(dDat, "0.00")
    End Sub

    Private Sub TextBox66_TextChanged(sender As Object, e As EventArgs) Handles TextBox66.TextChanged
        ' Calls RevCalcAndDispReceive on every text change, with no bStartUpFlg check, unlike the
        ' other boxes in this file.
        RevCalcAndDispReceive()
    End Sub

    ''' <summary>
    ''' Prompts for a material pair written as "Z : λ", checks both numbers, copies them into two
    ''' pairs of boxes, asks whether the adhesive or electrode calculation should be on, then
    ''' recalculates once.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        Dim strData As String
        Dim sData1 As String, sData2 As String
        If Not bStartUpFlg Then
            ' Prefills the prompt from the current boxes, for example "30:0.01".
            sElectrode = TextBox68.Text & ":" & TextBox67.Text
            ' The suggested minimum λ is 4 / NoOfDataOfOneWave.
            strData = InputBox("Please input Adhensive or Electrode material Z and thickness as" & vbLf & " Z : λ" & _
                 vbLf & "λmin=" & Format(4.0# / NoOfDataOfOneWave, "0.000"), "setting", sElectrode)

            ' Needs a non-empty reply that contains a colon; Cancel returns an empty string, so
            ' nothing changes. Input "30 : 0.02" splits into "30 " and " 0.02", and Trim removes
            ' the spaces later.
            If Len(strData) <> 0 And InStr(strData, ":") > 0 Then
                sData1 = Mid(strData, 1, InStr(strData, ":") - 1)
                sData2 = Mid(strData, InStr(strData, ":") + 1)
                If IsNumeric(sData1) And IsNumeric(sData2) Then
                    ' Z must lie within 1 to 100 and λ within 0.0001 to 0.1. Either check failing
                    ' exits before any box or flag is touched.
                    If Val(sData1) < 1 Or Val(sData1) > 100 Then
                        MsgBox("1 < [Electrode Z] <100  !", MsgBoxStyle.Exclamation, "caution")
                        Exit Sub
                    End If
                    If Val(sData2) < 0.0001 Or Val(sData2) > 0.1 Then
                        MsgBox("0.0001 < [Electrode λ] <0.1  !", MsgBoxStyle.Exclamation, "caution")
                        Exit Sub
                    End If
                    ' sElectrode becomes the trimmed Z and λ followed by the whole raw reply, for
                    ' example "30:0.02:30 : 0.02".
                    sElectrode = Trim(sData1) & ":" & Trim(sData2) & ":" & Trim(strData)
                    ' Setting the flag keeps the TextChanged handlers of TextBox68 and TextBox67
                    ' from each calling CalcAndDisp while the four boxes are filled.
                    bStartUpFlg = True
                    TextBox68.Text = Trim(sData1)
                    TextBox77.Text = Trim(sData1)
                    TextBox67.Text = Trim(sData2)
                    TextBox79.Text = Trim(sData2)
                    ' If the option is already on, answering No turns off both the menu item and
                    ' CheckBox45. If it is off, answering Yes turns both on. Any other answer
                    ' leaves the state as it was.
                    If ToolStripMenuItem26.Checked Then
                        If MsgBox("Calc. Adhensive/Electrode?", vbYesNo, "select") = vbNo Then
                            ToolStripMenuItem26.Checked = False
                            CheckBox45.Checked = False
                        End If
                    Else
                        If MsgBox("Calc. Adhensive/Electrode", vbYesNo, "select") = vbYes Then
                            ToolStripMenuItem26.Checked = True
                            CheckBox45.Checked = True
                        End If
                    End If

                    ' Clears the guard and recalculates once, whether or not the option was
                    ' toggled.
                    bStartUpFlg = False
                    CalcAndDisp()
                End If

            End If
        End If
    End Sub

    Private Sub TextBox68_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox68.KeyUp
        TextBox68.Text = KeyUpDownChangeTextData(TextBox68.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox68_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBox68.MouseDoubleClick
        ' Opens ListBox3 to the left of TextBox68, using GroupBox5's Left as an offset for the
        ' horizontal position, 10 px below the box. It also resets the list's countdown to 20 and
        ' runs Timer1 every 1500 ms.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ListBox3.Left = GroupBox5.Left + TextBox68.Left - ListBox3.Width - 2
            ListBox3.Top = TextBox68.Top + TextBox68.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            ' Records which box opened the list; SetTextBoxes reads its number to pick the target.
            CurrentItemforList3 = "TextBox68"
        End If
    End Sub


    Private Sub TextBox68_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox68.MouseWheel
        TextBox68.Text = MouseWheelChangeTextData(TextBox68.Text, e.Delta, 0.00001, 200)
    End Sub

    Private Sub TextBox68_TextChanged(sender As Object, e As EventArgs) Handles TextBox68.TextChanged
        ' Recalculates only after startup and only while CheckBox45 is checked; TextBox67 follows
        ' the same rule.
        If Not bStartUpFlg Then If CheckBox45.Checked Then CalcAndDisp()
    End Sub



    Private Sub TextBox67_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox67.KeyUp
        TextBox67.Text = KeyUpDownChangeTextData(TextBox67.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox67_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox67.MouseWheel
        TextBox67.Text = MouseWheelChangeTextData(TextBox67.Text, e.Delta, 0.001, 99.99)
    End Sub

    Private Sub TextBox67_TextChanged(sender As Object, e As EventArgs) Handles TextBox67.TextChanged

        If Not bStartUpFlg Then If CheckBox45.Checked Then CalcAndDisp()
    End Sub

    Private Sub CheckBox33_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox33.CheckedChanged
        If Not bStartUpFlg Then CalcAndDisp()
    End Sub


    Private Sub ListBox3_MouseClick1(sender As Object, e As MouseEventArgs) Handles ListBox3.MouseClick
        ' A single click applies the clicked entry at once. A double-click also fires this click,
        ' and then hides the list and stops Timer1.
        SetTextBoxes()
    End Sub

    Private Sub ListBox3_MouseDoubleClick1(sender As Object, e As MouseEventArgs) Handles ListBox3.MouseDoubleClick
        ListBox3.Hide()
        Timer1.Enabled = False
    End Sub

    Private Sub ListBox3_MouseWheel(sender As Object, e As MouseEventArgs) Handles ListBox3.MouseWheel
        ' Scrolling the list, and changing its selection, sets the countdown back to 20.
        TimerOflistbox3 = 20
    End Sub

    ''' <summary>
    ''' Applies the selected ListBox3 entry to the box or box pair recorded in CurrentItemforList3.
    ''' The box number is taken from the 8th character onward, so "TextBox68" gives 68. Entries
    ''' starting with "-" are ignored. The text before the first colon decides the action: "Above"
    ''' copies from the previous box in the chain, "Bellow" copies from the next one, and anything
    ''' else is parsed as two numbers. Numbers with no matching case do nothing.
    ''' </summary>
    Private Sub SetTextBoxes()
        Dim sData As String, sDataPre As String
        If ListBox3.SelectedItem <> Nothing Then
            sData = CType(ListBox3.SelectedItem, String)
            If Mid$(sData, 1, 1) = "-" Then Exit Sub
            ' Every entry that does not start with a dash must contain a colon. Without one, the
            ' length passed to Mid is -1 and Mid raises an error.
            sDataPre = Trim(Mid(sData, 1, InStr(sData, ":") - 1))
            If sDataPre = "Above" Then
                ' The chain runs 60, 61, 62 for single boxes and 18/19, 1/2, 6/5, 9/8, 12/11 for
                ' pairs. "Above" fills the target from the link before it; for example, a list
                ' opened from TextBox6 sets TextBox6 from TextBox1 and TextBox5 from TextBox2.
                Select Case Val(Mid$(CurrentItemforList3, 8))
                    Case 61
                        TextBox61.Text = TextBox60.Text
                    Case 62
                        TextBox62.Text = TextBox61.Text
                    Case 1, 2
                        TextBox1.Text = TextBox18.Text
                        TextBox2.Text = TextBox19.Text
                    Case 6, 5
                        TextBox6.Text = TextBox1.Text
                        TextBox5.Text = TextBox2.Text
                    Case 9, 8
                        TextBox9.Text = TextBox6.Text
                        TextBox8.Text = TextBox5.Text
                    Case 12, 11
                        TextBox12.Text = TextBox9.Text
                        TextBox11.Text = TextBox8.Text


                End Select
            ElseIf sDataPre = "Bellow" Then
                ' "Bellow" fills the target from the link after it in the same chain; for example,
                ' opening from TextBox18 copies TextBox1 and TextBox2 into TextBox18 and
                ' TextBox19.
                Select Case Val(Mid$(CurrentItemforList3, 8))
                    Case 60
                        TextBox60.Text = TextBox61.Text
                    Case 61
                        TextBox61.Text = TextBox62.Text
                    Case 18, 19
                        TextBox18.Text = TextBox1.Text
                        TextBox19.Text = TextBox2.Text
                    Case 1, 2
                        TextBox1.Text = TextBox6.Text
                        TextBox2.Text = TextBox5.Text
                    Case 6, 5
                        TextBox6.Text = TextBox9.Text
                        TextBox5.Text = TextBox8.Text
                    Case 9, 8
                        TextBox9.Text = TextBox12.Text
                        TextBox8.Text = TextBox11.Text
                End Select
            Else
                Dim sD3 As String, sD4 As String

                ' Takes sD3 from the text between the first colon and the next "m", then takes sD4
                ' from the text between the following "S" and the next "M". Example: "X: 5.90 m S
                ' 45.6 M" gives sD3 "5.90" and sD4 "45.6".
                sData = Mid(sData, InStr(sData, ":") + 1)
                sD3 = Trim(Mid(sData, 1, InStr(sData, "m") - 1))
                sData = Mid(sData, InStr(sData, "S") + 1)
                sD4 = Trim(Mid(sData, 1, InStr(sData, "M") - 1))

                ' Single boxes (77, 68, 60 to 63) receive only sD4. In each pair, one box gets sD3
                ' and its partner gets sD4: 18, 1, 6, 9 and 12 get sD3, while 19, 2, 5, 8 and 11
                ' get sD4.
                Select Case Val(Mid$(CurrentItemforList3, 8))
                    Case 77
                        TextBox77.Text = sD4
                    Case 68
                        TextBox68.Text = sD4
                    Case 60
                        TextBox60.Text = sD4
                    Case 61
                        TextBox61.Text = sD4
                    Case 62
                        TextBox62.Text = sD4
                    Case 63
                        TextBox63.Text = sD4
                    Case 19, 18
                        TextBox18.Text = sD3
                        TextBox19.Text = sD4
                    Case 1, 2
                        TextBox2.Text = sD4
                        TextBox1.Text = sD3
                    Case 5, 6
                        TextBox5.Text = sD4
                        TextBox6.Text = sD3
                    Case 8, 9
                        TextBox8.Text = sD4
                        TextBox9.Text = sD3
                    Case 11, 12
                        TextBox12.Text = sD3
                        TextBox11.Text = sD4


                End Select

            End If
        End If
    End Sub

    Private Sub ListBox3_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBox3.SelectedValueChanged
        TimerOflistbox3 = 20
    End Sub

    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        Dim x As Integer, y As Integer, w As Integer, h As Integer
        ' Turns form coordinates into screen coordinates by adding the form's position and fixed
        ' offsets of 10 and 34. The height spans from the top of PictureBox1 to the bottom of
        ' PictureBox12, and the width is the form's width minus 4.
        x = Me.Left + PictureBox1.Left + 10
        y = Me.Top + PictureBox1.Top + 34
        w = Me.Width - 4
        h = PictureBox12.Top - PictureBox1.Top + PictureBox12.Height - 2

        AreaCaptureToImage(x, y, w, h)
        SaveImage()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Prints CapImage, which AreaCaptureToImage must fill before PrintDocument1.Print is
        ' called.
        e.Graphics.DrawImage(CapImage, e.MarginBounds.Left, e.MarginBounds.Top)
        ' The whole capture goes on a single page.
        e.HasMorePages = False
    End Sub

    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        Dim x As Integer, y As Integer, w As Integer, h As Integer
        ' Captures the same region as the save command, so CapImage is ready before Print raises
        ' PrintPage.
        x = Me.Left + PictureBox1.Left + 10
        y = Me.Top + PictureBox1.Top + 34
        w = Me.Width - 4
        h = PictureBox12.Top - PictureBox1.Top + PictureBox12.Height - 2

        AreaCaptureToImage(x, y, w, h)
        PrintDocument1.Print()
    End Sub

    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        Dim x As Integer, y As Integer, w As Integer, h As Integer

        Dim strData As String

        Dim sMsg As String
        ' Builds the numbered menu of the twelve picture boxes shown in the prompt.
        sMsg = vbLf & "1: Source 2: after Ro*Co" & vbLf
        sMsg = sMsg & "3: Generated 4: out form X'tal" & vbLf
        sMsg = sMsg & "5: from Delay 6: out form Couplant" & vbLf
        sMsg = sMsg & "7: to Dealy  8: to X'tal" & vbLf
        sMsg = sMsg & "9: Internal pre. 10: Amp in/out" & vbLf
        sMsg = sMsg & "11: FFT1    12: FFT2" & vbLf

        ' The last choice is offered as the default, and the final argument sets the dialog's
        ' vertical position.
        strData = InputBox("Please select!!" & sMsg, "select", sSelectedImage, , 10)
        ' Cancel or non-numeric text gives Val 0, and that exits here, as do numbers above 12.
        If Val(strData) < 1 Or Val(strData) > 12 Then Exit Sub
        Select Case Val(strData)
            Case 1
                ' Each case converts the chosen box's position into screen coordinates with the
                ' same 10 and 34 offsets as the whole-area capture, and trims the box by 3 px in
                ' width and 4 px in height.
                x = Me.Left + PictureBox1.Left + 10
                y = Me.Top + PictureBox1.Top + 34
                w = PictureBox1.Width - 3
                h = PictureBox1.Height - 4
            Case 2
                x = Me.Left + PictureBox2.Left + 10
                y = Me.Top + PictureBox2.Top + 34
                w = PictureBox2.Width - 3
                h = PictureBox2.Height - 4
            Case 3
                x = Me.Left + PictureBox3.Left + 10
                y = Me.Top + PictureBox3.Top + 34
                w = PictureBox3.Width - 3
                h = PictureBox3.Height - 4
            Case 4
                x = Me.Left + PictureBox4.Left + 10
                y = Me.Top + PictureBox4.Top + 34
                w = PictureBox4.Width - 3
                h = PictureBox4.Height - 4
            Case 5
                x = Me.Left + PictureBox5.Left + 10
                y = Me.Top + PictureBox5.Top + 34
                w = PictureBox5.Width - 3
                h = PictureBox5.Height - 4

            Case 6
                x = Me.Left + PictureBox6.Left + 10
                y = Me.Top + PictureBox6.Top + 34
                w = PictureBox6.Width - 3
                h = PictureBox6.Height - 4

            Case 7
                x = Me.Left + PictureBox7.Left + 10
                y = Me.Top + PictureBox7.Top + 34
                w = PictureBox7.Width - 3
                h = PictureBox7.Height - 4

            Case 8
                x = Me.Left + PictureBox8.Left + 10
                y = Me.Top + PictureBox8.Top + 34
                w = PictureBox8.Width - 3
                h = PictureBox8.Height - 4
            Case 9
                x = Me.Left + PictureBox9.Left + 10
                y = Me.Top + PictureBox9.Top + 34
                w = PictureBox9.Width - 3
                h = PictureBox9.Height - 4
            Case 10
                x = Me.Left + PictureBox10.Left + 10
                y = Me.Top + PictureBox10.Top + 34
                w = PictureBox10.Width - 3
                h = PictureBox10.Height - 4
            Case 11
                x = Me.Left + PictureBox11.Left + 10
                y = Me.Top + PictureBox11.Top + 34
                w = PictureBox11.Width - 3
                h = PictureBox11.Height - 4
            Case 12
                x = Me.Left + PictureBox12.Left + 10
                y = Me.Top + PictureBox12.Top + 34
                w = PictureBox12.Width - 3
                h = PictureBox12.Height - 4
        End Select
        ' Stores the choice so it is offered as the default next time.
        sSelectedImage = strData
        AreaCaptureToImage(x, y, w, h)
        SaveImage()
    End Sub

    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        Dim strData As String
        If Not bStartUpFlg Then
            ' Toggles the convolution option on both the menu item and CheckBox27. When the option
            ' is turned on, it asks for λ, prefilled from TextBox55. A non-numeric reply or Cancel
            ' keeps the old λ, but the option stays on.
            If ToolStripMenuItem30.Checked Then
                ToolStripMenuItem30.Checked = False
                CheckBox27.Checked = False
            Else
                ToolStripMenuItem30.Checked = True
                CheckBox27.Checked = True
                strData = InputBox("Please input convlution λ", "Set Convolution factor", TextBox55.Text)

                If IsNumeric(strData) Then
                    TextBox55.Text = strData
                End If
            End If
            ' Recalculates after either toggle, unless startup is in progress.
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Keeps this value negative, within -0.99 to -0.01. The clamps run after the step, so -0.01
    ''' with Up gives 0.00, which is clamped back to -0.01. A positive value that was typed in
    ''' becomes -0.01 on the next key release.
    ''' </summary>
    Private Sub TextBox69_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox69.KeyUp
        Dim dDat As Double
        dDat = Val(TextBox69.Text)
        If (e.KeyCode = Keys.Up) Then dDat += 0.01
        If (e.KeyCode = Keys.Down) Then dDat -= 0.01
        If (e.KeyCode = Keys.PageUp) Then dDat += 0.1
        If (e.KeyCode = Keys.PageDown) Then dDat -= 0.1
        If dDat > -0.01 Then dDat = -0.01
        If dDat < -0.99 Then dDat = -0.99
        TextBox69.Text = Format(dDat, "0.00")
    End Sub

    Private Sub TextBox69_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox69.MouseWheel
        Dim dDat As Double
        dDat = Val(TextBox69.Text)
        ' One wheel notch is worth 0.01, clamped to the same range of -0.99 to -0.01.
        dDat = dDat + e.Delta / 12000
        If dDat > -0.01 Then dDat = -0.01
        If dDat < -0.99 Then dDat = -0.99
        TextBox69.Text = Format(dDat, "0.00")
    End Sub

    Private Sub TextBox69_TextChanged(sender As Object, e As EventArgs) Handles TextBox69.TextChanged
        If Not bStartUpFlg Then
            ' A positive value turns the box red and skips the recalculation. Zero or a negative
            ' value clears the red on both limit boxes and recalculates.
            If Val(TextBox69.Text) > 0 Then
                TextBox69.BackColor = Color.Red
            Else
                TextBox69.BackColor = Color.White
                TextBox70.BackColor = Color.White
                CalcAndDisp()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The positive counterpart of TextBox69: steps of 0.01 and 0.1, clamped to 0.01 to 0.99 after
    ''' each step.
    ''' </summary>
    Private Sub TextBox70_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox70.KeyUp
        Dim dDat As Double
        dDat = Val(TextBox70.Text)
        If (e.KeyCode = Keys.Up) Then dDat += 0.01
        If (e.KeyCode = Keys.Down) Then dDat -= 0.01
        If (e.KeyCode = Keys.PageUp) Then dDat += 0.1
        If (e.KeyCode = Keys.PageDown) Then dDat -= 0.1
        If dDat < 0.01 Then dDat = +0.01
        If dDat > 0.99 Then dDat = +0.99
        TextBox70.Text = Format(dDat, "0.00")
    End Sub

    Private Sub TextBox70_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox70.MouseWheel
        Dim dDat As Double
        dDat = Val(TextBox70.Text)
        dDat = dDat + e.Delta / 12000
        If dDat < 0.01 Then dDat = 0.01
        If dDat > 0.99 Then dDat = 0.99
        TextBox70.Text = Format(dDat, "0.00")
    End Sub

    Private Sub TextBox70_TextChanged(sender As Object, e As EventArgs) Handles TextBox70.TextChanged
        If Not bStartUpFlg Then
            ' A negative value turns the box red and skips the recalculation. Zero or a positive
            ' value clears the red on both boxes and recalculates.
            If Val(TextBox70.Text) < 0 Then
                TextBox70.BackColor = Color.Red
            Else
                TextBox69.BackColor = Color.White
                TextBox70.BackColor = Color.White
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub CheckBox34_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox34.CheckedChanged
        If Not bStartUpFlg Then
            ' Mirrors the check state onto ToolStripMenuItem31. It then requires the positive
            ' limit to exceed the negative one: 0.50 against -0.30 passes and recalculates, while
            ' 0.00 against 0.00 turns both boxes red and does not recalculate.
            If CheckBox34.Checked Then
                ToolStripMenuItem31.Checked = True
            Else
                ToolStripMenuItem31.Checked = False
            End If
            If Val(TextBox70.Text) <= Val(TextBox69.Text) Then
                TextBox69.BackColor = Color.Red
                TextBox70.BackColor = Color.Red
            Else
                TextBox69.BackColor = Color.White
                TextBox70.BackColor = Color.White
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click
        Dim strData As String
        Dim sData1 As String
        ' Expects a reply of the form "negative , positive", prefilled with the current limits.
        strData = InputBox("Please input data as:" & vbCr & "[Negative Current Satulation] , [Positive Current Satulation]", "Seting Current Satulation", TextBox69.Text & " , " & TextBox70.Text)
        If InStr(strData, ",") > 0 Then
            ' Each half is accepted on its own: the first only within -1 to 0 and the second only
            ' within 0 to 1, both exclusive. A half that fails its check leaves its box unchanged,
            ' and each accepted value fires that box's TextChanged recalculation.
            sData1 = Mid(strData, 1, InStr(strData, ",") - 1)
            If IsNumeric(sData1) And Val(sData1) < 0 And Val(sData1) > -1 Then
                TextBox69.Text = Format(Val(sData1), "0.00")
            End If
            sData1 = Mid(strData, InStr(strData, ",") + 1)
            If IsNumeric(sData1) And Val(sData1) > 0 And Val(sData1) < 1 Then
                TextBox70.Text = Format(Val(sData1), "0.00")
            End If
        End If
        ' The Yes/No question is asked even after Cancel or an invalid reply. The answer sets both
        ' the menu item and CheckBox34, and a change of CheckBox34 runs its own check and
        ' recalculation.
        If MsgBox("Use Current Satulation?", vbYesNo, "Select") = vbNo Then
            ToolStripMenuItem31.Checked = False
            CheckBox34.Checked = False
        Else
            ToolStripMenuItem31.Checked = True
            CheckBox34.Checked = True
        End If
    End Sub

    Private Sub TextBox43_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBox43.MouseDoubleClick
        ' Opens ListBox5 overlapping the bottom-right corner of TextBox43 by 10 px, resets its
        ' countdown to 20, runs Timer2 every 1500 ms and records TextBox43 as the target.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ListBox5.Left = TextBox43.Left + TextBox43.Width - 10
            ListBox5.Top = TextBox43.Top + TextBox43.Height - 10
            TimerOflistbox5 = 20
            ListBox5.Show()
            Timer2.Enabled = True
            Timer2.Interval = 1500
            CurrentItemforList5 = "TextBox43"
        End If
    End Sub

    Private Sub TextBox43_TextChanged(sender As Object, e As EventArgs) Handles TextBox43.TextChanged
    End Sub

    Private Sub ListBox5_MouseClick(sender As Object, e As MouseEventArgs) Handles ListBox5.MouseClick
        ' A click applies the entry through SetTextBox43. A double-click, which also raises this
        ' click, then hides the list and stops Timer2.
        SetTextBox43()
    End Sub

    Private Sub ListBox5_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox5.MouseDoubleClick
        ListBox5.Hide()
        Timer2.Enabled = False
    End Sub


End Class
