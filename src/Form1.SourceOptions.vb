' Handles the form's source-wave option controls. Most options exist both as a menu item and a
' check box, and the handlers keep the pair in step before calling CalcAndDisp to recompute. Every
' recalculating handler first tests bStartUpFlg, and the asymmetry prompt sets that flag itself so
' its follow-up dialogs start no other handler. Numeric text boxes are stepped by arrow keys, page
' keys and the mouse wheel and clamped to a range. Their TextChanged handlers recompute, most of
' them only while the check box that enables their option is on. ListBox5 hides itself through a
' countdown that Timer2 decrements and that wheel and selection events reset.
Partial Public Class Form1
	Inherits System.Windows.Forms.Form

    'リストボックスに関する処理

    Private Sub ListBox5_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox5.MouseWheel
        ' Restarts the countdown from 20 so the list stays visible while the user scrolls;
        ' Timer2_Tick hides it when the count reaches zero.
        TimerOflistbox5 = 20
    End Sub

    Private Sub ListBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox5.SelectedIndexChanged

    End Sub


    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' One tick is counted per Timer2 interval. ListBox5 is hidden after 20 ticks with no wheel
        ' or selection activity between them.
        TimerOflistbox5 -= 1
        ' The test is for exactly zero. A reset to 20 from the wheel or selection handler starts
        ' the full count again.
        If TimerOflistbox5 = 0 Then
            ListBox5.Hide()
            ' Stopping the timer also stops the count, so it does not go below zero while the list
            ' is hidden.
            Timer2.Enabled = False
        End If

    End Sub
    Private Sub ListBox5_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox5.SelectedValueChanged
        ' Picking an item counts as activity, like a wheel turn, and restarts the hide countdown.
        TimerOflistbox5 = 20
    End Sub
    ''' <summary>
    ''' Appends the selected ListBox5 entry to TextBox43. Nothing happens when no item is selected
    ''' or when the item's text begins with "-".
    ''' </summary>
    Private Sub SetTextBox43()
        Dim TextStr As String
        If ListBox5.SelectedItem <> Nothing And Mid(ListBox5.SelectedItem, 1, 1) <> "-" Then
            TextStr = ListBox5.SelectedItem
            If Mid(TextStr, 1, 1) <> "-" Then
                ' Appends the item up to and including its first comma, then a line break. An item
                ' with no comma makes InStr 0, and only the line break is added.
                TextBox43.Text = TextBox43.Text & Mid(TextStr, 1, InStr(TextStr, ",")) & vbNewLine
            End If
        End If
    End Sub

    Private Sub CheckBox35_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox35.CheckedChanged
        ' The captions are switched before the startup test, so they follow CheckBox35 even while
        ' bStartUpFlg is set.
        CheckBox35Changed()

        If bStartUpFlg = False Then
            ' The menu item shows whether either filter box, CheckBox25 or CheckBox26, is ticked.
            If CheckBox25.Checked = True Or CheckBox26.Checked = True Then
                ToolStripMenuItem22.Checked = True
            Else
                ToolStripMenuItem22.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub
    ''' <summary>
    ''' Changes only the captions of the two filter check boxes: FFT filters when CheckBox35 is
    ''' ticked, RC/CR filters when it is not.
    ''' </summary>
    Private Sub CheckBox35Changed()
        If CheckBox35.Checked = True Then
            CheckBox25.Text = "FFT LP Fil."
            CheckBox26.Text = "FFT HP Fil."
        Else
            CheckBox25.Text = "RC LP Fil."
            CheckBox26.Text = "CR HP Fil."
        End If
    End Sub

    Private Sub CheckBox36_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox36.CheckedChanged
        ' Refreshes ToolStripMenuItem22 the same way as the CheckBox35 handler, then recomputes.
        If bStartUpFlg = False Then
            If CheckBox25.Checked = True Or CheckBox26.Checked = True Then
                ToolStripMenuItem22.Checked = True
            Else
                ToolStripMenuItem22.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click
        ' Asks for the pulser asymmetry, offering the current TextBox71 value as the default.
        If bStartUpFlg = False Then
            Dim AddInstr As String
            AddInstr = InputBox("Please input Asymetric value of wave shape form Pulser" & vbLf & "value=-0.5...0.5", "Pulser Asymetric", TextBox71.Text)
            ' Cancel or an empty entry returns a zero-length string and leaves everything
            ' unchanged.
            If Len(AddInstr) = 0 Then
                Exit Sub
            End If
            ' Non-numeric input falls through silently, with no message and no recalculation.
            If IsNumeric(AddInstr) = True Then
                ' Both ends are inclusive, so -0.5 and 0.5 are accepted and 0.51 is refused.
                If Val(AddInstr) < -0.5 Or Val(AddInstr) > 0.5 Then
                    MsgBox("value should be -0.5....+0.5 !", MsgBoxStyle.Exclamation, "caution")
                    Exit Sub
                Else
                    ' Stored with two decimals.
                    TextBox71.Text = Format(Val(AddInstr), "0.00")
                    ' TextBox71 is set before the flag is raised, so its TextChanged handler has
                    ' already run CalcAndDisp once. The flag keeps further handlers idle during
                    ' the prompts, and the CalcAndDisp below recomputes with the final menu state.
                    bStartUpFlg = True
                    ' Whatever state the item had, the Yes/No answer decides its final check
                    ' state. This option has no paired check box in this handler.
                    If ToolStripMenuItem32.Checked = True Then
                        If MsgBox("Use asymmetric?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                            ToolStripMenuItem32.Checked = False
                        End If
                    Else
                        If MsgBox("Use  asymmetric?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                            ToolStripMenuItem32.Checked = True
                        End If

                    End If
                    bStartUpFlg = False
                End If
                ' Runs on every accepted numeric value, whatever the user answered about using the
                ' asymmetry.
                CalcAndDisp()
            End If
        End If

    End Sub

    Private Sub TextBox71_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox71.KeyUp
        ' Its limits, -0.5 and 0.5, are the same ones the menu prompt enforces.
        TextBox71.Text = KeyUpDownChangeTextData(TextBox71.Text, e.KeyCode, -0.5, 0.5, 0.01, 1)
    End Sub

    Private Sub TextBox71_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox71.MouseWheel
        Dim TextStrTagNo As Double
        TextStrTagNo = Val(TextBox71.Text)
        ' The wheel handler uses the same limits as the key handler.
        TextBox71.Text = MouseWheelChangeTextData(TextBox71.Text, e.Delta, -0.5, 0.5)
    End Sub

    Private Sub TextBox71_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox71.TextChanged
        ' Any edit recomputes while startup is over. Unlike the other parameter boxes here, no
        ' check box gates it.
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox37_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox37.CheckedChanged
        ' Copies CheckBox37's state to ToolStripMenuItem33, then recomputes.
        If bStartUpFlg = False Then
            If CheckBox37.Checked = True Then
                ToolStripMenuItem33.Checked = True
            Else
                ToolStripMenuItem33.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click
        ' There is no startup test here. A changed answer sets CheckBox37, whose own handler
        ' copies the state back to the menu item and recomputes. An answer that keeps the current
        ' state changes nothing and starts no recalculation.
        If ToolStripMenuItem33.Checked = True Then
            If MsgBox("Integrate Sound Source?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                ToolStripMenuItem33.Checked = False
                CheckBox37.Checked = False
            End If
        Else
            If MsgBox("Integrate Sound Source?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                ToolStripMenuItem33.Checked = True
                CheckBox37.Checked = True
            End If
        End If


    End Sub

    Private Sub ToolStripMenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem34.Click
        ' Same Yes/No pattern for the under/over-shoot option. The paired check box is CheckBox38.
        If ToolStripMenuItem34.Checked = True Then
            If MsgBox("Add Under/Over shoot?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                ToolStripMenuItem34.Checked = False
                CheckBox38.Checked = False
            End If
        Else
            ' Ticking CheckBox38 here goes through CheckBox38_CheckedChanged, which also turns on
            ' TextBox80's recalculation.
            If MsgBox("Add Under/Over shoot?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                ToolStripMenuItem34.Checked = True
                CheckBox38.Checked = True
            End If
        End If
    End Sub

    Private Sub CheckBox38_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox38.CheckedChanged
        ' Copies CheckBox38 to ToolStripMenuItem34 and recomputes. TextBox80 edits recompute only
        ' while this box is ticked.
        If bStartUpFlg = False Then
            If CheckBox38.Checked = True Then
                ToolStripMenuItem34.Checked = True
            Else
                ToolStripMenuItem34.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem35.Click
        ' Same Yes/No pattern for the kick-back option, paired with CheckBox39.
        If ToolStripMenuItem35.Checked = True Then
            If MsgBox("Use Absorb Kick Back ?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                ToolStripMenuItem35.Checked = False
                CheckBox39.Checked = False
            End If
        Else
            If MsgBox("Use Absorb Kick Back ?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                ToolStripMenuItem35.Checked = True
                CheckBox39.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps the drive duty by hand: 0.01 for the arrow keys and 0.1 for the page keys. It keeps to
    ''' the 0.01 to 0.49 range that the duty prompt accepts.
    ''' </summary>
    Private Sub TextBox74_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox74.KeyUp
        Dim tagT_no As Double
        tagT_no = Val(TextBox74.Text)
        If e.KeyCode = Keys.Up Then
            tagT_no = tagT_no + 0.01
        End If
        If e.KeyCode = Keys.Down Then
            tagT_no = tagT_no - 0.01
        End If
        If e.KeyCode = Keys.PageUp Then
            tagT_no = tagT_no + 0.1
        End If
        If e.KeyCode = Keys.PageDown Then
            tagT_no = tagT_no - 0.1
        End If
        ' This runs on every key release, not only the arrow and page keys, so typed text is
        ' clamped and reformatted after each keystroke. Text that Val reads as 0 becomes "0.01".
        If tagT_no < 0.01 Then tagT_no = 0.01
        ' For example, 0.45 with PageUp gives 0.55, which is clamped to 0.49.
        If tagT_no > 0.49 Then tagT_no = 0.49
        ' Writing the text raises TextChanged, which recomputes only while CheckBox40 is ticked.
        TextBox74.Text = Format(tagT_no, "0.00")

    End Sub

    Private Sub TextBox74_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox74.MouseWheel
        Dim tagT_no As Double
        tagT_no = Val(TextBox74.Text)
        ' A standard wheel notch has a Delta of 120, so one notch moves the value by 0.01, for
        ' example 0.25 to 0.26. A notch the other way gives 0.24.
        tagT_no = tagT_no + e.Delta / 12000
        If tagT_no < 0.01 Then tagT_no = 0.01
        If tagT_no > 0.49 Then tagT_no = 0.49
        TextBox74.Text = Format(tagT_no, "0.00")
    End Sub

    Private Sub TextBox74_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox74.TextChanged
        ' Duty edits matter only while the drive-duty option, CheckBox40, is on.
        If bStartUpFlg = False AndAlso CheckBox40.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox40_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox40.CheckedChanged
        ' Only recomputes. It does not change ToolStripMenuItem36.
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem36.Click
        If bStartUpFlg = False Then
            Dim AddInstr, TimeCnst As String
            ' The default offered is "duty,time constant", built from TextBox74 and TextBox81.
            ' Cancel returns an empty string and skips everything below.
            AddInstr = InputBox("Input Duty of Drive Period and Time constant of off state" & vbCr & "[Drive Duty],[Time Constant]" & vbCr & "0.01...0.49 and 0.1...99", "", TextBox74.Text & "," & TextBox81.Text)
            If AddInstr <> "" Then
                ' A comma is required to tell the two values apart.
                If InStr(AddInstr, ",") = 0 Then
                    MsgBox("not good values", MsgBoxStyle.Critical)
                    Exit Sub
                End If


                ' The input is split at the first comma. Any further comma stays in the
                ' time-constant part and makes it fail IsNumeric.
                TimeCnst = Mid(AddInstr, InStr(AddInstr, ",") + 1)
                ' For "0.25,3.5", TimeCnst is "3.5" and AddInstr becomes "0.25". Spaces round
                ' either part are allowed, because IsNumeric accepts them and Trim removes them
                ' later.
                AddInstr = Mid(AddInstr, 1, InStr(AddInstr, ",") - 1)


                If IsNumeric(AddInstr) = False Or IsNumeric(TimeCnst) = False Then
                    MsgBox("not good values", MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    ' Both bounds are inclusive. The duty is checked before the time constant, so
                    ' only the first failing value is reported.
                    If Val(AddInstr) < 0.01 Or Val(AddInstr) > 0.49 Then
                        MsgBox("0.01 < [Duty] < 0.49  !", MsgBoxStyle.Exclamation, "caution")
                        Exit Sub
                    End If
                    ' The time constant is accepted from 0.1 to 99 inclusive.
                    If Val(TimeCnst) < 0.1 Or Val(TimeCnst) > 99 Then
                        MsgBox("0.1 < [Duty] < 99  !", MsgBoxStyle.Exclamation, "caution")
                        Exit Sub
                    End If
                    ' The values are stored as typed, not reformatted to the key handlers' decimal
                    ' formats. bStartUpFlg is not raised here, so each assignment may recompute
                    ' through TextChanged while CheckBox40 is ticked.
                    TextBox74.Text = Trim(AddInstr)
                    TextBox81.Text = Trim(TimeCnst)
                    ' A changed answer also sets CheckBox40, whose handler recomputes.
                    If ToolStripMenuItem36.Checked = True Then
                        If MsgBox("Use Drive Duty setting?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                            ToolStripMenuItem36.Checked = False
                            CheckBox40.Checked = False
                        End If
                    Else
                        If MsgBox("Use Drive Duty setting ?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                            ToolStripMenuItem36.Checked = True
                            CheckBox40.Checked = True
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem37.Click
        ' Pairs ToolStripMenuItem37 with CheckBox22 using the same Yes/No pattern. Nothing happens
        ' while bStartUpFlg is set.
        If bStartUpFlg = False Then
            If ToolStripMenuItem37.Checked = True Then
                If MsgBox("Use Source Wave from Object?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                    ToolStripMenuItem37.Checked = False
                    CheckBox22.Checked = False
                End If
            Else
                If MsgBox("Use Source Wave from Object?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                    ToolStripMenuItem37.Checked = True
                    CheckBox22.Checked = True
                End If
            End If
        End If

    End Sub

    Private Sub ToolStripMenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem38.Click
        If bStartUpFlg = False Then
            ' Any answer but Yes to the slow-calculation warning turns the option off, even if it
            ' was on before.
            If MsgBox("This function need longer time to caliculate" & vbCr & "This function similar Velocity Distribution in X'tal" & vbCr & " Continue?", MsgBoxStyle.YesNo, "caution") <> MsgBoxResult.Yes Then
                ToolStripMenuItem38.Checked = False
                CheckBox41.Checked = False
                Exit Sub
            End If
            ' After the warning, a second Yes/No decides the final state. Clearing or setting
            ' CheckBox41 recomputes through its handler.
            If ToolStripMenuItem38.Checked = True Then
                If MsgBox("Use Velocity Distribution in X'tal?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                    ToolStripMenuItem38.Checked = False
                    CheckBox41.Checked = False
                    Exit Sub
                End If
            Else
                If MsgBox("Use Velocity Distribution in X'tal?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                    ToolStripMenuItem38.Checked = True
                    CheckBox41.Checked = True
                End If
            End If
        End If

    End Sub

    Private Sub TextBox75_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox75.KeyUp
        TextBox75.Text = KeyUpDownChangeTextData(TextBox75.Text, e.KeyCode, 0.001, 0.2, 0.001, 0.1)
    End Sub

    Private Sub TextBox75_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox75.MouseWheel
        TextBox75.Text = MouseWheelChangeTextData(TextBox75.Text, e.Delta, 0.001, 0.2)
    End Sub

    Private Sub TextBox75_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox75.TextChanged
        If bStartUpFlg = False AndAlso CheckBox41.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem39.Click
        ' The quality factor is kept in TextBox56 as its reciprocal.
        If bStartUpFlg = False Then
            Dim TextStr As String


            If MsgBox("This function need longer time" & vbCr & "This function simulate Quality Factor" & vbCr & ", Continue?", MsgBoxStyle.YesNo, "caution") <> MsgBoxResult.Yes Then
                ToolStripMenuItem39.Checked = False
                CheckBox30.Checked = False
                Exit Sub
            End If
            ' The default offered is the reciprocal of TextBox56, so "0.05" shows as Q = 20.
            TextStr = InputBox("Quality factor?" & vbCr & "1.1...100", "", Str(1 / Val(TextBox56.Text)))
            ' Cancel returns an empty string, which fails IsNumeric. Non-numeric input leaves both
            ' the value and the option state unchanged.
            If IsNumeric(TextStr) = True Then
                ' 1/Q below 0.01 means Q above 100, which the next test also rejects. An entry of
                ' 0 gives Infinity here, passes, and then fails the 1.1 lower bound.
                If 1 / Val(TextStr) < 0.01 Then
                    Exit Sub
                End If
                If Val(TextStr) > 100 Or Val(TextStr) < 1.1 Then
                    Exit Sub
                End If
                ' Q = 20 is stored as "0.050" and Q = 1.1 as "0.909". This happens before the use
                ' question, so the value changes even if the option is then turned off.
                TextBox56.Text = Format(1 / Val(TextStr), "0.000")
                If ToolStripMenuItem39.Checked = True Then
                    If MsgBox("Use Quality Factor of X'tal?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                        ToolStripMenuItem39.Checked = False
                        CheckBox30.Checked = False
                        Exit Sub
                    End If
                Else
                    If MsgBox("Use Quality Factor of X'tal?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                        ToolStripMenuItem39.Checked = True
                        CheckBox30.Checked = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CheckBox41_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox41.CheckedChanged
        ' Only recomputes. ToolStripMenuItem38 is set only from its own click handler.
        If bStartUpFlg = False Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem40.Click
        If bStartUpFlg = False Then
            ' Same two-step confirmation as ToolStripMenuItem38, here for the option paired with
            ' CheckBox42.
            If MsgBox("This function need longer time to caliculate" & vbCr & "This function similar as Quality Factor" & vbCr & " Continue?", MsgBoxStyle.YesNo, "caution") <> MsgBoxResult.Yes Then
                ToolStripMenuItem40.Checked = False
                CheckBox42.Checked = False
                Exit Sub
            End If
            If ToolStripMenuItem40.Checked = True Then
                If MsgBox("Use Velocity Distribution in X'tal?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                    ToolStripMenuItem40.Checked = False
                    CheckBox42.Checked = False
                    Exit Sub
                End If
            Else
                If MsgBox("Use Velocity Distribution in X'tal?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                    ToolStripMenuItem40.Checked = True
                    CheckBox42.Checked = True
                End If
            End If
        End If

    End Sub

    Private Sub TextBox76_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox76.KeyUp
        ' Range 0.1 to 99.9. The value recomputes only while CheckBox42 is ticked.
        TextBox76.Text = KeyUpDownChangeTextData(TextBox76.Text, e.KeyCode, 0.1, 99.9, 0.1, 1)
    End Sub

    Private Sub TextBox76_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox76.MouseWheel

        TextBox76.Text = MouseWheelChangeTextData(TextBox76.Text, e.Delta, 0.1, 99.9)

    End Sub

    Private Sub TextBox76_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox76.TextChanged
        ' TextBox76, TextBox78 and CheckBox43 all take effect only while CheckBox42 is on.
        If bStartUpFlg = False AndAlso CheckBox42.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox77_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bStartUpFlg = False AndAlso CheckBox42.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Steps by 0.1 for the arrow keys and 1 for the page keys, clamps to 0.1 to 99.9, and keeps
    ''' one decimal. Any key release also reformats typed text, so "abc" becomes "0.1".
    ''' </summary>
    Private Sub TextBox78_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox78.KeyUp
        Dim tagT_no As Double
        tagT_no = Val(TextBox78.Text)
        If e.KeyCode = Keys.Up Then
            tagT_no = tagT_no + 0.1
        End If
        If e.KeyCode = Keys.Down Then
            tagT_no = tagT_no - 0.1
        End If
        If e.KeyCode = Keys.PageUp Then
            tagT_no = tagT_no + 1
        End If
        If e.KeyCode = Keys.PageDown Then
            tagT_no = tagT_no - 1
        End If
        If tagT_no < 0.1 Then tagT_no = 0.1
        If tagT_no > 99.9 Then tagT_no = 99.9
        TextBox78.Text = Format(tagT_no, "0.0")
    End Sub

    Private Sub TextBox78_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox78.MouseWheel
        Dim tagT_no As Double
        tagT_no = Val(TextBox78.Text)
        ' Delta / 1200 gives 0.1 per notch, matching the arrow-key step here.
        tagT_no = tagT_no + e.Delta / 1200
        If tagT_no < 0.1 Then tagT_no = 0.1
        If tagT_no > 99.9 Then tagT_no = 99.9
        ' For example, 99.95 formats as "100.0", though values reached by stepping are clamped
        ' first.
        TextBox78.Text = Format(tagT_no, "0.0")
    End Sub

    Private Sub TextBox78_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox78.TextChanged
        If bStartUpFlg = False AndAlso CheckBox42.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox42_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox42.CheckedChanged
        ' Copies CheckBox42 to ToolStripMenuItem40 before recomputing, keeping the menu in step
        ' when the box is ticked directly.
        If bStartUpFlg = False Then
            If CheckBox42.Checked = True Then
                ToolStripMenuItem40.Checked = True
            Else
                ToolStripMenuItem40.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub
    Private Sub CheckBox43_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox43.CheckedChanged
        ' CheckBox43 changes the result only while CheckBox42 is on, so otherwise no recalculation
        ' is done.
        If bStartUpFlg = False AndAlso CheckBox42.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub CheckBox45_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox45.CheckedChanged
        ' Copies CheckBox45 to ToolStripMenuItem26. TextBox77 and TextBox79 edits recompute only
        ' while this box is ticked.
        If bStartUpFlg = False Then
            If CheckBox45.Checked = True Then
                ToolStripMenuItem26.Checked = True
            Else
                ToolStripMenuItem26.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox77_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox77.KeyUp
        ' The lower limit of 0.00001 keeps the value above zero.
        TextBox77.Text = KeyUpDownChangeTextData(TextBox77.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox77_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox77.MouseDoubleClick
        ' Only a left double-click opens the pick list.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Places the list to the left of the text box with a 2-pixel gap, adding
            ' GroupBox5.Left to the box's own Left. Vertically the list sits 10 pixels below the
            ' bottom edge of the text box.
            ListBox3.Left = GroupBox5.Left + TextBox77.Left - ListBox3.Width - 2
            ListBox3.Top = TextBox77.Top + TextBox77.Height + 10
            ' TimerOflistbox3 starts a 20-tick countdown for ListBox3, driven by Timer1 at 1500 ms
            ' per tick.
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            ' Records which text box the list was opened for.
            CurrentItemforList3 = "TextBox77"
        End If

    End Sub

    Private Sub TextBox77_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox77.MouseWheel

        TextBox77.Text = MouseWheelChangeTextData(TextBox77.Text, e.Delta, 0.00001, 200)

    End Sub

    Private Sub TextBox77_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox77.TextChanged
        ' Gated by CheckBox45, the same as TextBox79.
        If bStartUpFlg = False AndAlso CheckBox45.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox79_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox79.KeyUp
        ' Range 0.001 to 99.999 by keys. The wheel handler below uses 99.99 as its upper limit.
        TextBox79.Text = KeyUpDownChangeTextData(TextBox79.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox79_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox79.MouseWheel
        TextBox79.Text = MouseWheelChangeTextData(TextBox79.Text, e.Delta, 0.001, 99.99)
    End Sub

    Private Sub TextBox79_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox79.TextChanged
        ' Recomputes only while CheckBox45 is ticked.
        If bStartUpFlg = False AndAlso CheckBox45.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckedChanged

    End Sub


    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Shows the list only. TimerOflistbox5 and Timer2 are left as they are, so when the list
        ' hides again depends on their current state.
        ListBox5.Show()
    End Sub

    Private Sub TextBox80_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox80.KeyUp
        ' Range 0.05 to 0.9. Edits recompute only while the under/over-shoot box, CheckBox38, is
        ' ticked.
        TextBox80.Text = KeyUpDownChangeTextData(TextBox80.Text, e.KeyCode, 0.05, 0.9, 0.01, 0.1)
    End Sub

    Private Sub TextBox80_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox80.MouseWheel
        TextBox80.Text = MouseWheelChangeTextData(TextBox80.Text, e.Delta, 0.05, 0.9)
    End Sub

    Private Sub TextBox80_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox80.TextChanged
        If bStartUpFlg = False AndAlso CheckBox38.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' Off-state time constant: 0.1 for the arrow keys and 1 for the page keys, clamped to 0.1 to
    ''' 100, with one decimal. The menu prompt accepts values only up to 99.
    ''' </summary>
    Private Sub TextBox81_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox81.KeyUp
        Dim tagT_no As Double
        tagT_no = Val(TextBox81.Text)
        If e.KeyCode = Keys.Up Then
            tagT_no = tagT_no + 0.1
        End If
        If e.KeyCode = Keys.Down Then
            tagT_no = tagT_no - 0.1
        End If
        If e.KeyCode = Keys.PageUp Then
            tagT_no = tagT_no + 1
        End If
        If e.KeyCode = Keys.PageDown Then
            tagT_no = tagT_no - 1
        End If
        If tagT_no < 0.1 Then tagT_no = 0.1
        If tagT_no > 100 Then tagT_no = 100
        TextBox81.Text = Format(tagT_no, "0.0")
    End Sub

    Private Sub TextBox81_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox81.MouseWheel
        Dim tagT_no As Double
        tagT_no = Val(TextBox81.Text)
        ' One standard notch, a Delta of 120, changes the value by 0.1.
        tagT_no = tagT_no + e.Delta / 1200
        If tagT_no < 0.1 Then tagT_no = 0.1
        If tagT_no > 100 Then tagT_no = 100
        TextBox81.Text = Format(tagT_no, "0.0")
    End Sub

    Private Sub TextBox81_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox81.TextChanged
        ' The time constant, like the duty, matters only while CheckBox40 is on.
        If bStartUpFlg = False AndAlso CheckBox40.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem41_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem41.Click
        If bStartUpFlg = False Then
            Dim AddInstr As String
            ' Offers the current TextBox59 value as the default. Cancel returns an empty string,
            ' which fails IsNumeric and so shows the error box.
            AddInstr = InputBox("When source and sink impedance is different, set source Zo*Co" & vbCr & "0.01...99", "", TextBox59.Text)
            If IsNumeric(AddInstr) = False Then
                MsgBox("not good value", MsgBoxStyle.Critical)
                Exit Sub
            Else
                ' Accepts 0.01 to 99.9 inclusive.
                If Val(AddInstr) < 0.01 Or Val(AddInstr) > 99.9 Then
                    MsgBox("0.01 < [Source] < 99.9  !", MsgBoxStyle.Exclamation, "caution")
                    Exit Sub
                End If
                ' The value is stored even if the user then declines to use it.
                TextBox59.Text = Trim(AddInstr)
                If ToolStripMenuItem41.Checked = True Then
                    If MsgBox("Use different value for Source Zo*Co?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                        ToolStripMenuItem41.Checked = False
                        CheckBox46.Checked = False
                    End If
                Else
                    If MsgBox("Use different value for Source Zo*Co?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                        ToolStripMenuItem41.Checked = True
                        CheckBox46.Checked = True
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub CheckBox46_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox46.CheckedChanged
        ' Copies CheckBox46 to ToolStripMenuItem41, then recomputes.
        If bStartUpFlg = False Then
            If CheckBox46.Checked = True Then
                ToolStripMenuItem41.Checked = True
            Else
                ToolStripMenuItem41.Checked = False
            End If
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox59_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox59.KeyUp
        Dim tagT_no As Double
        tagT_no = Val(TextBox59.Text)

        ' Only one of the four keys can match, so an ElseIf chain gives the same result as
        ' separate tests. Steps are 0.01 for the arrow keys and 1 for the page keys.
        If e.KeyCode = Keys.Up Then
            tagT_no = tagT_no + 0.01
        ElseIf e.KeyCode = Keys.PageUp Then
            tagT_no = tagT_no + 1
        ElseIf e.KeyCode = Keys.Down Then
            tagT_no = tagT_no - 0.01
        ElseIf e.KeyCode = Keys.PageDown Then
            tagT_no = tagT_no - 1
        End If
        ' For example, "0.005" with Down gives -0.005, which is clamped to 0.001. The result keeps
        ' three decimals, and any other key release just reformats the text.
        If tagT_no < 0.001 Then tagT_no = 0.001
        If tagT_no > 999.999 Then tagT_no = 999.999
        TextBox59.Text = Format(tagT_no, "0.000")

    End Sub

End Class
