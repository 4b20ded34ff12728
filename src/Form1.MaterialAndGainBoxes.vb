Imports System.IO.File
Imports System.IO.StreamWriter
Imports System.Text.Encoding

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '**************************
    'キーダウンをして、キーアップでデータを見る作り
    '************************

    Private Sub TextBox8_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox8.KeyUp
        'Textbox8は0.1の単位を扱うので小数点以下12桁まで考慮して計算させている。999→10.00のときは０にする作り
        TextBox8.Text = KeyUpDownChangeTextData(TextBox8.Text, e.KeyCode, 1.0E-05, 200.0, 1.0E-03, 0.1)
    End Sub

    ''' <summary>
    ''' A left double-click opens ListBox3 just right of and below this box and starts Timer1. The
    ''' left edge adds GroupBox2.Left because TextBox8 is positioned inside that group.
    ''' </summary>
    Private Sub TextBox8_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox8.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The list's left edge sits 2 pixels right of the box, and its top is the box's bottom
            ' edge plus a 10-pixel gap, computed from TextBox8.Top alone.
            ListBox3.Left = GroupBox2.Left + TextBox8.Left + TextBox8.Width + 2
            ListBox3.Top = TextBox8.Top + TextBox8.Height + 10
            ' Every double-click handler in this file writes 20 here before showing the list, so a
            ' repeated double-click starts again from the same value.
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            ' Records by name which box opened ListBox3.
            CurrentItemforList3 = "TextBox8"
        End If
    End Sub


    '************************************************************************
    '***************************************************************************
    'テキストボックスでの計算

    Private Sub TextBox8_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox8.MouseWheel
        ' One wheel notch has a Delta of 120, so each notch moves the value by 0.1.
        TextBox8.Text = Val(TextBox8.Text) + e.Delta / 1200
        ' The wheel keeps the value between 0.00001 and 200.
        If Val(TextBox8.Text) < 10 ^ -5 Then TextBox8.Text = "0.00001"
        ' Each write to Text raises TextChanged, so a notch that needs clamping recalculates
        ' twice: first with the unclamped value and then with the limit. Example: 199.95 plus one
        ' notch gives 200.05, which is then rewritten as "200".
        If Val(TextBox8.Text) > 200 Then TextBox8.Text = "200"
    End Sub

    ''' <summary>
    ''' Every KeyUp and MouseWheel write above lands here, so each arrow press or wheel notch that
    ''' alters the text triggers one CalcAndDisp for each write it makes.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

        ' bStartUpFlg is True while the program writes several boxes at once, as AutoGain does.
        ' This keeps each write from starting its own recalculation.
        If bStartUpFlg = True Then Exit Sub

        CalcAndDisp()
    End Sub


    ''' <summary>
    ''' Passes the same arguments as TextBox8 except the upper bound, which is 500 instead of 200.
    ''' </summary>
    Private Sub TextBox11_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox11.KeyUp
        'Textbox11は0.1の単位を扱うので小数点以下12桁まで考慮して計算させている。999→10.00のときは０にする作り
        TextBox11.Text = KeyUpDownChangeTextData(TextBox11.Text, e.KeyCode, 1.0E-05, 500.0, 1.0E-03, 0.1)
    End Sub

    ''' <summary>
    ''' Works like the TextBox8 handler. Only the anchor box and the name stored in
    ''' CurrentItemforList3 differ.
    ''' </summary>
    Private Sub TextBox11_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox11.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ListBox3.Left = GroupBox2.Left + TextBox11.Left + TextBox11.Width + 2
            ListBox3.Top = TextBox11.Top + TextBox11.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox11"
        End If
    End Sub

    Private Sub TextBox11_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox11.MouseWheel
        ' The wheel stops at 500, as the arrow keys do.
        TextBox11.Text = Val(TextBox11.Text) + e.Delta / 1200
        ' Example: at 0.05, one notch down gives -0.05, which falls below the floor and becomes
        ' "0.00001".
        If Val(TextBox11.Text) < 10 ^ -5 Then TextBox11.Text = "0.00001"
        If Val(TextBox11.Text) > 500 Then TextBox11.Text = "500"
    End Sub


    ''' <summary>
    ''' Uses the same bulk-write guard as TextBox8 and adds no other condition.
    ''' </summary>
    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged

        If bStartUpFlg = True Then Exit Sub

        CalcAndDisp()
    End Sub


    Private Sub TextBox15_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyUp
        ' No limits are applied here. The new text fires TextChanged, which clamps it.
        Select Case e.KeyCode
            Case Keys.Up           '上→１
                ' Str puts a leading space before positive numbers, for example " 11". Val ignores
                ' it, so repeated presses keep reading the value correctly.
                TextBox15.Text = Str(1 + Val(TextBox15.Text))
            Case Keys.PageUp         'PgUp→１０
                TextBox15.Text = Str(10 + Val(TextBox15.Text))
            Case Keys.Down           '下→−１
                TextBox15.Text = Str(-1 + Val(TextBox15.Text))
            Case Keys.PageDown         'Pgdn→−１０
                TextBox15.Text = Str(-10 + Val(TextBox15.Text))
        End Select
    End Sub


    ''' <summary>
    ''' Clamped text is written inside this handler, which raises TextChanged again. Example in a
    ''' release build: typing 2 rewrites the text to "6". The nested call finds 6 in range and runs
    ''' CalcAndDisp, then the outer call resumes and runs it a second time.
    ''' </summary>
    Private Sub TextBox15_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        If bStartUpFlg = True Then Exit Sub
        ' The lower limit is 3 in debug builds and 6 otherwise. The upper limit is always 30.
        If isDebug Then
            ' isDebug picks the floor. Both floors are whole numbers, matching the whole-number
            ' steps of this box's key and wheel handlers.
            If Val(TextBox15.Text) < 3 Then TextBox15.Text = "3"
        Else
            If Val(TextBox15.Text) < 6 Then TextBox15.Text = "6"
        End If
        ' The upper clamp comes after the lower one, so one pass can raise the value or lower it,
        ' never both.
        If Val(TextBox15.Text) > 30 Then TextBox15.Text = "30"
        ' Repaints so the corrected text shows before CalcAndDisp runs.
        Me.Refresh()
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' TextBox3, TextBox4, TextBox7, TextBox10 and TextBox20 pass identical key and wheel
    ''' arguments. A range change for one of them must be repeated in each handler.
    ''' </summary>
    Private Sub TextBox3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyUp
        ' The key path passes 99.999 as its upper bound, while the wheel path below passes 99.99.
        TextBox3.Text = KeyUpDownChangeTextData(TextBox3.Text, e.KeyCode, 1.0E-03, 99.999, 1.0E-03, 1.0)
    End Sub


    Private Sub TextBox3_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox3.MouseWheel

        TextBox3.Text = MouseWheelChangeTextData(TextBox3.Text, e.Delta, 0.01, 99.99)
    End Sub


    ''' <summary>
    ''' Uses the same bulk-write guard as the other boxes.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyUp
        TextBox4.Text = KeyUpDownChangeTextData(TextBox4.Text, e.KeyCode, 1.0E-03, 99.999, 1.0E-03, 1.0)
    End Sub


    Private Sub TextBox4_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox4.MouseWheel

        TextBox4.Text = MouseWheelChangeTextData(TextBox4.Text, e.Delta, 0.01, 99.99)
    End Sub



    ''' <summary>
    ''' Each of the five boxes that share these ranges recalculates on every write that gets past
    ''' the guard.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub


    Private Sub TextBox7_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox7.KeyUp
        TextBox7.Text = KeyUpDownChangeTextData(TextBox7.Text, e.KeyCode, 1.0E-03, 99.999, 1.0E-03, 1.0)

    End Sub


    ''' <summary>
    ''' The body is empty, so moving TextBox7 starts no work.
    ''' </summary>
    Private Sub TextBox7_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.LocationChanged
    End Sub


    Private Sub TextBox7_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox7.MouseWheel

        TextBox7.Text = MouseWheelChangeTextData(TextBox7.Text, e.Delta, 0.01, 99.99)
    End Sub



    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox10_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox10.KeyUp
        TextBox10.Text = KeyUpDownChangeTextData(TextBox10.Text, e.KeyCode, 1.0E-03, 99.999, 1.0E-03, 1.0)

    End Sub

    Private Sub TextBox10_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox10.MouseWheel
        TextBox10.Text = MouseWheelChangeTextData(TextBox10.Text, e.Delta, 0.01, 99.99)
    End Sub


    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub



    ''' <summary>
    ''' This box uses a much larger scale than the others: bounds of 0.1 and 19000, with step
    ''' arguments 0.1 and 10.
    ''' </summary>
    Private Sub TextBox18_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox18.KeyUp
        TextBox18.Text = KeyUpDownChangeTextData(TextBox18.Text, e.KeyCode, 0.1, 19000.0, 0.1, 10.0)
    End Sub


    Private Sub TextBox18_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox18.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ListBox3.Left = GroupBox2.Left + TextBox19.Left + TextBox19.Width + 2
            ListBox3.Top = TextBox19.Top + TextBox19.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            ' This handler uses a 500 ms interval, while the other double-click handlers use 1500
            ' ms.
            Timer1.Interval = 500
            CurrentItemforList3 = "Textbox18"
        End If
    End Sub


    ''' <summary>
    ''' The body is empty, so the wheel does not change TextBox18.
    ''' </summary>
    Private Sub TextBox18_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox18.MouseWheel
        'TextBox18は、ListBox2で指定する

    End Sub


    Private Sub TextBox18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        If bStartUpFlg = True Then Exit Sub

        CalcAndDisp()

    End Sub


    ''' <summary>
    ''' Passes the same arguments as TextBox8, with bounds of 0.00001 to 200.
    ''' </summary>
    Private Sub TextBox19_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox19.KeyUp
        TextBox19.Text = KeyUpDownChangeTextData(TextBox19.Text, e.KeyCode, 1.0E-05, 200.0, 1.0E-03, 0.1)
    End Sub


    Private Sub TextBox19_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox19.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ListBox3.Left = GroupBox2.Left + TextBox19.Left + TextBox19.Width + 2
            ListBox3.Top = TextBox19.Top + TextBox19.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox19"
        End If
    End Sub


    ''' <summary>
    ''' Uses the same 0.1-per-notch step and the same 0.00001 to 200 clamp as TextBox8.
    ''' </summary>
    Private Sub TextBox19_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox19.MouseWheel
        TextBox19.Text = Val(TextBox19.Text) + e.Delta / 1200
        If Val(TextBox19.Text) < 10 ^ -5 Then TextBox19.Text = "0.00001"
        If Val(TextBox19.Text) > 200 Then TextBox19.Text = "200"
    End Sub


    Private Sub TextBox19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()

    End Sub


    ''' <summary>
    ''' Passes the same arguments as TextBox3.
    ''' </summary>
    Private Sub TextBox20_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox20.KeyUp
        TextBox20.Text = KeyUpDownChangeTextData(TextBox20.Text, e.KeyCode, 1.0E-03, 99.999, 1.0E-03, 1.0)

    End Sub


    Private Sub TextBox20_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox20.MouseWheel
        TextBox20.Text = MouseWheelChangeTextData(TextBox20.Text, e.Delta, 0.01, 99.99)
    End Sub


    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub


    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub


    Private Sub TextBox22_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox22.KeyUp
        ' Keys scale the value instead of adding to it: Up doubles, PageUp multiplies by 10, Down
        ' halves and PageDown divides by 10.
        If e.KeyCode = Keys.Up Then
            ' Each branch writes through Str, and Val reads the text back on the next press, so
            ' the value compounds. Three Up presses from 1 give 2, then 4, then 8.
            TextBox22.Text = Str(2 * Val(TextBox22.Text))           '上2倍
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox22.Text = Str(10 * Val(TextBox22.Text))          'Pgup10倍
        ElseIf e.KeyCode = Keys.Down Then
            TextBox22.Text = Str(Val(TextBox22.Text) / 2)           '下２分の１
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox22.Text = Str(Val(TextBox22.Text) / 10)          'PgDn10分の１
        End If
        ' Zero, negative or non-numeric text falls below the floor and becomes 1e-16. Doubling
        ' from there still works, whereas zero would never grow.
        If Val(TextBox22.Text) < 10 ^ -16 Then TextBox22.Text = "1e-16"
        ' Example: 3e15 times 10 is 3e16, which is above the ceiling, so the text becomes " 1e16".
        ' Val skips the leading space and reads exactly 1e16, which passes this check on the next
        ' press.
        If Val(TextBox22.Text) > 10 ^ 16 Then TextBox22.Text = " 1e16"
    End Sub


    Private Sub TextBox22_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox22.MouseWheel

        ' During bulk writes the wheel is ignored entirely.
        If bStartUpFlg = True Then Exit Sub

        Dim f0 As Double

        ' Empty or non-numeric text reads as 0 and so falls into the lowest band.
        f0 = Val(TextBox22.Text)
        ' The step depends on the band the value is in before the step. Each band moves the
        ' leading digit by about one per notch and then truncates to that band's grid.
        If System.Math.Abs(f0) <= 0.0007 Then
            ' Below 0.0007 the step is 1e-5 per notch, with no snapping.
            f0 = f0 + e.Delta / (120 * 100000)
        ElseIf System.Math.Abs(f0) <= 0.007 Then
            ' CLng rounds to the nearest integer, with ties going to the even one, and integer
            ' division by 1 leaves that result unchanged. The grid is therefore reached by
            ' rounding, not by cutting off digits.
            f0 = f0 + e.Delta / (120 * 10000)
            f0 = (CLng(10000 * f0) \ 1) * 0.0001
        ElseIf System.Math.Abs(f0) <= 0.07 Then
            f0 = f0 + e.Delta / (120 * 1000)
            f0 = (CLng(1000 * f0) \ 1) * 0.001
        ElseIf System.Math.Abs(f0) <= 0.7 Then
            f0 = f0 + e.Delta / (120 * 100)
            ' Example: 0.5 plus one notch is 0.51 and stays 0.51. From 0.7, one notch gives 0.71.
            ' The next notch sees 0.71 in the next band, adds 0.1 to reach 0.81, and rounds to
            ' 0.8.
            f0 = (CLng(100 * f0) \ 1) * 0.01
        ElseIf System.Math.Abs(f0) <= 7 Then
            f0 = f0 + e.Delta / (120 * 10)
            f0 = (CLng(10 * f0) \ 1) * 0.1
        ElseIf System.Math.Abs(f0) <= 70 Then
            f0 = f0 + e.Delta / (120)
            f0 = (CLng(f0) \ 1) * 1
        ElseIf System.Math.Abs(f0) <= 700 Then
            f0 = f0 + e.Delta / (120 / 10)
            ' Here \ is integer division, which drops the remainder. Example: 255 plus one notch
            ' is 265, and 265 \ 10 * 10 gives 260. One notch down from 255 gives 245 and then 240.
            f0 = (CLng(f0) \ (10)) * (10)
        Else
            f0 = f0 + e.Delta / (120 / 100)
            ' Above 700 each notch adds 100 before snapping to hundreds. For example, 750 becomes
            ' 850 and then 800.
            f0 = (CLng(f0) \ (100)) * (100)
        End If
        ' The format keeps one digit before the point and one after, so 0.51 is written as
        ' "5.1e-1" and 260 as "2.6e2". This write raises TextChanged.
        TextBox22.Text = Format(f0, "0.0e0")
        ' Example: one notch down from 1.0e-5 gives about 0, which is replaced by "1e-16". One
        ' notch up from there adds 1e-5, which shows as "1.0e-5".
        If Val(TextBox22.Text) < 10 ^ -16 Then TextBox22.Text = "1e-16"
        If Val(TextBox22.Text) > 10 ^ 16 Then TextBox22.Text = " 1e16"
    End Sub


    Private Sub TextBox22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox22.TextChanged
        If bStartUpFlg = True Then Exit Sub
        ' While CheckBox2 is checked these gain boxes are disabled. Their text is written by the
        ' program, so a change here must not start another calculation.
        If CheckBox2.Checked = True Then Exit Sub
        CalcAndDisp()
    End Sub


    Private Sub TextBox23_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox23.KeyUp
        If e.KeyCode = Keys.Up Then                 '上2倍
            TextBox23.Text = Str(2 * Val(TextBox23.Text))
        ElseIf e.KeyCode = Keys.PageUp Then         'Pgup10倍
            TextBox23.Text = Str(10 * Val(TextBox23.Text))
        ElseIf e.KeyCode = Keys.Down Then           '下２分の１
            TextBox23.Text = Str(Val(TextBox23.Text) / 2)
        ElseIf e.KeyCode = Keys.PageDown Then       'PgDn10分の１
            TextBox23.Text = Str(Val(TextBox23.Text) / 10)
        End If
        ' This box is limited to 1e-13 to 1e13, a narrower range than TextBox22's 1e-16 to 1e16.
        If Val(TextBox23.Text) < 10 ^ -13 Then TextBox23.Text = "1e-13"
        ' Example: 2e12 times 10 is 2e13, which becomes " 1e13".
        If Val(TextBox23.Text) > 10 ^ +13 Then TextBox23.Text = " 1e13"
    End Sub


    Private Sub TextBox23_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox23.MouseWheel


        ' Bulk writes make the wheel do nothing here, as in TextBox22.
        If bStartUpFlg = True Then Exit Sub

        Dim f0 As Double


        ' Same banded stepping as the TextBox22 wheel. Only the limits differ.
        f0 = Val(TextBox23.Text)
        If System.Math.Abs(f0) <= 0.0007 Then
            f0 = f0 + e.Delta / (120 * 100000)
        ElseIf System.Math.Abs(f0) <= 0.007 Then
            f0 = f0 + e.Delta / (120 * 10000)
            f0 = (CLng(10000 * f0) \ 1) * 0.0001
        ElseIf System.Math.Abs(f0) <= 0.07 Then
            f0 = f0 + e.Delta / (120 * 1000)
            f0 = (CLng(1000 * f0) \ 1) * 0.001
        ElseIf System.Math.Abs(f0) <= 0.7 Then
            f0 = f0 + e.Delta / (120 * 100)
            f0 = (CLng(100 * f0) \ 1) * 0.01
        ElseIf System.Math.Abs(f0) <= 7 Then
            f0 = f0 + e.Delta / (120 * 10)
            f0 = (CLng(10 * f0) \ 1) * 0.1
        ElseIf System.Math.Abs(f0) <= 70 Then
            f0 = f0 + e.Delta / (120)
            f0 = (CLng(f0) \ 1) * 1
        ElseIf System.Math.Abs(f0) <= 700 Then
            f0 = f0 + e.Delta / (120 / 10)
            f0 = (CLng(f0) \ (10)) * (10)
        Else
            f0 = f0 + e.Delta / (120 / 100)
            f0 = (CLng(f0) \ (100)) * (100)
        End If
        ' The value is written in the same "0.0e0" form and then held to 1e-13 to 1e13 by the two
        ' checks below. Example: one notch down from 1.0e-5 reaches about 0 and becomes "1e-13".
        TextBox23.Text = Format(f0, "0.0e0")
        If Val(TextBox23.Text) < 10 ^ -13 Then TextBox23.Text = "1e-13"
        If Val(TextBox23.Text) > 10 ^ +13 Then TextBox23.Text = " 1e13"
    End Sub


    Private Sub TextBox23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged
        If bStartUpFlg = True Then Exit Sub
        If CheckBox2.Checked = True Then Exit Sub
        CalcAndDisp()
    End Sub



    Private Sub TextBox17_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox17.KeyUp

        ' The key path and the wheel path for this box both use 0.1 and 100 as bounds.
        TextBox17.Text = KeyUpDownChangeTextData(TextBox17.Text, e.KeyCode, 0.1, 100, 0.1, 1)

    End Sub


    Private Sub TextBox17_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged

        ' A change here recalculates only when one of the listed radio buttons is checked. With
        ' any other choice the value is kept but ignored until the next recalculation.
        If (bStartUpFlg = True Or (RadioButton2.Checked = False And RadioButton5.Checked = False And RadioButton10.Checked = False And RadioButton11.Checked = False And
                                    RadioButton12.Checked = False And RadioButton13.Checked = False And RadioButton14.Checked = False And RadioButton22.Checked = False)) Then Exit Sub
        CalcAndDisp()

    End Sub


    Private Sub TextBox17_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox17.MouseWheel

        TextBox17.Text = MouseWheelChangeTextData(TextBox17.Text, e.Delta, 0.1, 100)
    End Sub


    Private Sub TextBox15_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox15.MouseWheel
        'Int型でないと、ちゃんと動かないので、Int型で扱う
        If bStartUpFlg = True Then Exit Sub
        Dim f0 As Double
        ' Empty text reads as 0. One notch up then gives 1, which TextChanged raises to the lower
        ' limit.
        f0 = Val(TextBox15.Text)
        If System.Math.Abs(f0) <= 30 Then
            f0 = f0 + e.Delta / (120)
            ' CLng rounds ties to even. So a typed 7.5 plus one notch gives 8.5, which becomes 8
            ' rather than 9.
            f0 = (CLng(f0) \ (1)) * (1)
        ElseIf System.Math.Abs(f0) <= 300 Then
            f0 = f0 + e.Delta / (120 / 10)
            f0 = (CLng(f0) \ (10)) * (10)
        Else
            f0 = f0 + e.Delta / (120 / 100)
            f0 = (CLng(f0) \ (100)) * (100)
        End If
        ' Writing the whole number raises TextChanged, which applies the 3-or-6 to 30 limits.
        ' Example: at 30, one notch up gives "31", and TextChanged rewrites it as "30".
        TextBox15.Text = Format(f0, "0")
    End Sub


    Private Sub TextBox21_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox21.KeyUp
        If e.KeyCode = Keys.Up Then                'U上2倍
            TextBox21.Text = Str(2 * Val(TextBox21.Text))
        ElseIf e.KeyCode = Keys.PageUp Then        'Pgup10倍
            TextBox21.Text = Str(10 * Val(TextBox21.Text))
        ElseIf e.KeyCode = Keys.Down Then '下２分の１
            TextBox21.Text = Str(Val(TextBox21.Text) / 2)
        ElseIf e.KeyCode = Keys.PageDown Then                  'PgDn10分の１
            TextBox21.Text = Str(Val(TextBox21.Text) / 10)
        End If
        ' Uses the same 1e-13 to 1e13 limits as TextBox23.
        If Val(TextBox21.Text) < 10 ^ -13 Then TextBox21.Text = "1e-13"
        If Val(TextBox21.Text) > 10 ^ +13 Then TextBox21.Text = " 1e13"
    End Sub


    Private Sub TextBox21_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox21.MouseWheel

        If bStartUpFlg = True Then Exit Sub

        Dim f0 As Double


        ' Same banded stepping as the TextBox22 wheel.
        f0 = Val(TextBox21.Text)
        If System.Math.Abs(f0) <= 0.0007 Then
            f0 = f0 + e.Delta / (120 * 100000)
        ElseIf System.Math.Abs(f0) <= 0.007 Then
            f0 = f0 + e.Delta / (120 * 10000)
            f0 = (CLng(10000 * f0) \ 1) * 0.0001
        ElseIf System.Math.Abs(f0) <= 0.07 Then
            f0 = f0 + e.Delta / (120 * 1000)
            f0 = (CLng(1000 * f0) \ 1) * 0.001
        ElseIf System.Math.Abs(f0) <= 0.7 Then
            f0 = f0 + e.Delta / (120 * 100)
            f0 = (CLng(100 * f0) \ 1) * 0.01
        ElseIf System.Math.Abs(f0) <= 7 Then
            f0 = f0 + e.Delta / (120 * 10)
            f0 = (CLng(10 * f0) \ 1) * 0.1
        ElseIf System.Math.Abs(f0) <= 70 Then
            f0 = f0 + e.Delta / (120)
            f0 = (CLng(f0) \ 1) * 1
        ElseIf System.Math.Abs(f0) <= 700 Then
            f0 = f0 + e.Delta / (120 / 10)
            f0 = (CLng(f0) \ (10)) * (10)
        Else
            f0 = f0 + e.Delta / (120 / 100)
            f0 = (CLng(f0) \ (100)) * (100)
        End If
        ' Uses the same format and limits as the TextBox23 wheel path.
        TextBox21.Text = Format(f0, "0.0e0")
        If Val(TextBox21.Text) < 10 ^ -13 Then TextBox21.Text = "1e-13"
        If Val(TextBox21.Text) > 10 ^ +13 Then TextBox21.Text = " 1e13"
    End Sub


    Private Sub TextBox21_TextChanged_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox21.TextChanged
        If bStartUpFlg = True Then Exit Sub
        If CheckBox2.Checked = True Then Exit Sub
        ' Like TextBox22 and TextBox23, this box recalculates only while CheckBox2 is clear.
        CalcAndDisp()
    End Sub


    '*********************電圧ゲインを自動でセットする********************
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        ' An empty argument means the user is asked whether to use relative or absolute gains when
        ' the box is unchecked.
        Call AutoGain("")
    End Sub
    ''' <summary>
    ''' sYesNo is "" to ask the user, "Y" for relative or "N" for absolute. Any other string leaves
    ''' ret at 0, which is not No, so it takes the relative branch.
    ''' </summary>
    Private Sub AutoGain(ByVal sYesNo As String)
        ' ret starts at 0, which matches neither Yes nor No.
        Dim ret As Integer
        ' Repeats the caller's guard, so a call during a bulk write skips both the box changes and
        ' the final CalcAndDisp.
        If bStartUpFlg = True Then Exit Sub
        '入力電圧固定モードに入った場合、電圧を計算してセットする
        If CheckBox2.Checked = True Then
            ' This branch only disables the eight gain boxes. It writes none of their text, so
            ' their current values stay in place for the closing CalcAndDisp.
            TextBox22.Enabled = False
            TextBox21.Enabled = False
            TextBox23.Enabled = False
            TextBox33.Enabled = False
            TextBox34.Enabled = False
            TextBox35.Enabled = False
            TextBox36.Enabled = False
            TextBox40.Enabled = False
        Else
            If sYesNo = "" Then
                ' The dialog has only Yes and No buttons. Its result is stored as an integer code
                ' and compared below with MsgBoxResult values.
                ret = MsgBox("Use Relatve(Y) or Absolute(N)?", MsgBoxStyle.YesNo, "Select")
            End If
            ' For "" neither test matches, so the dialog's answer stands. "Y" or "N" skip the
            ' dialog and set ret directly.
            If sYesNo = "Y" Then
                ret = MsgBoxResult.Yes
            ElseIf sYesNo = "N" Then
                ret = MsgBoxResult.No
            End If
            ' No, or "N", hands the gains to ResetGraphGain.
            If ret = MsgBoxResult.No Then
                ' This path leaves the eight boxes' text to ResetGraphGain and does not raise
                ' bStartUpFlg here.
                Call ResetGraphGain()
            Else 'Yes
                ' The flag is raised while the eight boxes are set to 1. This stops their
                ' TextChanged handlers from recalculating eight times. It must be lowered again,
                ' or every later edit is ignored.
                bStartUpFlg = True
                TextBox22.Text = "1"
                TextBox21.Text = "1"
                TextBox23.Text = "1"
                TextBox33.Text = "1"
                TextBox34.Text = "1"
                TextBox35.Text = "1"
                TextBox36.Text = "1"
                TextBox40.Text = "1"
                bStartUpFlg = False
            End If
            ' Both answers leave the gain boxes editable again.
            TextBox21.Enabled = True
            TextBox22.Enabled = True
            TextBox23.Enabled = True
            TextBox33.Enabled = True
            TextBox34.Enabled = True
            TextBox35.Enabled = True
            TextBox36.Enabled = True
            TextBox40.Enabled = True
        End If
        ' One recalculation covers every change made above, in both modes.
        Call CalcAndDisp()
    End Sub
    '****************************************************
    '20120212

    Private Sub TextBox24_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox24.KeyUp
        ' Unlike TextBox3 and the similar boxes, this box passes 0 as its lower bound, with step
        ' arguments 0.01 and 1.
        TextBox24.Text = KeyUpDownChangeTextData(TextBox24.Text, e.KeyCode, 0.0, 99.99, 0.01, 1.0)

    End Sub

    Private Sub TextBox24_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox24.MouseWheel
        ' The wheel passes 0 and 99.99, which matches the key path's range.
        TextBox24.Text = MouseWheelChangeTextData(TextBox24.Text, e.Delta, 0.0, 99.99)
    End Sub

    Private Sub TextBox24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox24.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        ' CheckedChanged fires for the button being cleared as well as the one being set. Acting
        ' only on the set one runs the calculation once per change.
        If RadioButton4.Checked = False Then Exit Sub
        CalcAndDisp()
    End Sub
    ''' <summary>
    ''' Follows the same pattern as RadioButton4: it acts only for the newly checked button.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        If RadioButton3.Checked = False Then Exit Sub
        CalcAndDisp()
    End Sub
    ''' <summary>
    ''' RadioButton2 is also one of the buttons TextBox17 checks, so selecting it makes later
    ''' TextBox17 edits recalculate.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        If RadioButton2.Checked = False Then Exit Sub
        CalcAndDisp()
    End Sub
    ''' <summary>
    ''' RadioButton5 is also in TextBox17's list.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        If RadioButton5.Checked = False Then Exit Sub
        CalcAndDisp()
    End Sub
    ''' <summary>
    ''' Follows the same pattern, so the calculation runs once per change.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        If RadioButton1.Checked = False Then Exit Sub
        CalcAndDisp()
    End Sub



    Private Sub TextBox25_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox25.KeyUp
        ' No limits are applied here. TextChanged clamps the result.
        Select Case e.KeyCode
            Case Keys.Up           '上→0.1
                ' Example: from "2.5", Up gives Str(2.6). TextChanged then applies the 0 to 50
                ' limit and the 90% limit.
                TextBox25.Text = Str(0.1 + Val(TextBox25.Text))
            Case Keys.PageUp         'PgUp→１０
                TextBox25.Text = Str(10 + Val(TextBox25.Text))
            Case Keys.Down           '下→−0.1
                TextBox25.Text = Str(-0.1 + Val(TextBox25.Text))
            Case Keys.PageDown         'Pgdn→−１０
                TextBox25.Text = Str(-10 + Val(TextBox25.Text))
        End Select
    End Sub

    Private Sub TextBox25_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox25.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        Dim f0 As Double


        f0 = Val(TextBox25.Text)
        ' Up to 3 each notch adds 0.1 without snapping. Above that, steps of 1, 10 and 100 are
        ' truncated to their grid.
        If System.Math.Abs(f0) <= 3 Then
            ' Example: 2.95 plus one notch gives 3.05, with no rounding. The next notch sees 3.05
            ' in the band up to 30, adds 1 to reach 4.05, and rounds to 4, shown as "4.0".
            f0 = f0 + e.Delta / (120 * 10)
        ElseIf System.Math.Abs(f0) <= 30 Then
            f0 = f0 + e.Delta / (120)
            f0 = (CLng(f0) \ 1) * 1
        ElseIf System.Math.Abs(f0) <= 300 Then
            f0 = f0 + e.Delta / (120 / 10)
            ' Example: 35 plus one notch is 45, and 45 \ 10 * 10 gives 40.
            f0 = (CLng(f0) \ (10)) * (10)
        Else
            f0 = f0 + e.Delta / (120 / 100)
            f0 = (CLng(f0) \ (100)) * (100)
        End If
        ' One decimal matches the 0.1 step of the lowest band.
        TextBox25.Text = Format(f0, "0.0")
    End Sub

    Private Sub TextBox25_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox25.TextChanged
        If bStartUpFlg = True Then Exit Sub
        ' The value is limited to 0 to 50 and then to 90% of TextBox15. Because TextBox15 never
        ' exceeds 30, the 90% cap of at most 27 applies before 50 is reached.
        If Val(TextBox25.Text) < 0 Then TextBox25.Text = "0.0"
        If Val(TextBox25.Text) > 50 Then TextBox25.Text = "50"
        ' This box is not re-clamped when TextBox15 later drops. The cap applies only when this
        ' text changes.
        If Val(TextBox25.Text) > 0.9 * Val(TextBox15.Text) Then TextBox25.Text = Str(0.9 * Val(TextBox15.Text))
        Me.Refresh()
        CalcAndDisp()
    End Sub


    ''' <summary>
    ''' The body is empty, so the Help item does nothing.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click

    End Sub

    Private Sub VersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionToolStripMenuItem.Click
        ' Shows a fixed multi-line text in an OK-only box, with vbCr separating its lines.
        MsgBox("V.1.00 2009/12/25" & vbCr &
                "V1.01 2009/12/28 speed up" & vbCr &
                "V2.01 2012/03/08 add several funciotns, speed up" & vbCr &
                "V2.02 2012/03/13 add FFT range, Differential at input of Amp." & vbCr &
                "V2.10 2012/03/19 add Drop File" & vbCr &
                "V2.11 2012/04/03 add Cable refrection" & vbCr &
                "V2.20 2013/07/15 add backing refrection,add overshoot.." & vbCr &
                "V2.21 2013/08/25 modify Drive Duty" & vbCr &
                "V2.22 2017/06/07 add PairAttenuation(P2EXP) of Pulser source functions for Receive Only" & vbCr &
                "CopyRight : Example Acoustics Inc." & vbCr &
                "　1-2-3 Sample-cho Example-city", MsgBoxStyle.OkOnly, "Version")
    End Sub




    Private Sub DataSave(ByVal Index As String)
        ' Forwards Index with an empty string as the second argument, and the two-argument
        ' DataSave overload does the work.
        DataSave(Index, "")
    End Sub

End Class
