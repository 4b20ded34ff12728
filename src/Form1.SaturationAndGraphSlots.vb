Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each 120 units of wheel delta move the value by about a hundredth of its band's upper edge,
    ''' and the result is rounded to that step. For example, 0.05 with Delta 120 falls in the ≤0.07
    ''' band and becomes 0.05+0.001=0.051, and 50 with Delta −120 becomes 49.
    ''' </summary>
    Private Sub TextBox59_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox59.MouseWheel
        Dim d As Double
        If bStartUpFlg Then Exit Sub

        ' Val reads only the leading number, so unparseable text gives 0, which takes the finest
        ' band and is then raised to 0.001 by the clamp.
        d = Val(TextBox59.Text)
        If Math.Abs(d) <= 0.0007 Then
            d = d + e.Delta / 12000000
        ElseIf Math.Abs(d) <= 0.007 Then
            d = d + e.Delta / 1200000
            ' CLng rounds to the nearest whole number, so multiplying, rounding and scaling back
            ' snaps d to four decimals.
            d = CLng(d * 10000) * 0.0001
        ElseIf Math.Abs(d) <= 0.07 Then
            d = d + e.Delta / 120000
            d = CLng(d * 1000) * 0.001
        ElseIf Math.Abs(d) <= 0.7 Then
            d = d + e.Delta / 12000
            d = CLng(d * 100) * 0.01
        ElseIf Math.Abs(d) <= 7.0 Then
            d = d + e.Delta / 1200
            d = CLng(d * 10) * 0.1
        ElseIf Math.Abs(d) <= 70.0 Then
            d = d + e.Delta / 120
            d = CLng(d)
        ElseIf Math.Abs(d) <= 700.0 Then
            d = d + e.Delta / 12
            ' Integer division truncates, so this band lands on multiples of 10. For example, 155
            ' plus 10 is 165, which becomes 160.
            d = (CLng(d) \ 10) * 10
        Else
            d = d + e.Delta / 1.2
            d = (CLng(d) \ 100) * 100
        End If
        ' The clamp keeps the value within 0.001 to 999.999 whatever band it came from.
        If d < 0.001 Then d = 0.001
        ' Each band's step and rounding grid are picked from the value before the step is added.
        ' The lowest band is never rounded.
        If d > 999.999 Then d = 999.999
        ' Writing Text runs TextBox59_TextChanged, which recalculates only while CheckBox46 is
        ' checked.
        TextBox59.Text = Format(d, "0.000#")
    End Sub

    ''' <summary>
    ''' The guard keeps text written during startup from starting a recalculation.
    ''' </summary>
    Private Sub TextBox59_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox59.TextChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox46.Checked Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem42.Click
        DataSave("WAVEDOP")
    End Sub

    Private Sub TextBox83_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox83.KeyUp
        ' The text is replaced by whatever the helper returns for this key, passing 0.0 to 1.0 as
        ' the range and 0.1 for the last two arguments.
        TextBox83.Text = KeyUpDownChangeTextData(TextBox83.Text, e.KeyCode, 0.0, 1.0, 0.1, 0.1)
    End Sub

    Private Sub TextBox83_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox83.MouseWheel
        TextBox83.Text = MouseWheelChangeTextData(TextBox83.Text, e.Delta, 0.0, 1.0)
    End Sub


    ''' <summary>
    ''' TextBox83 and TextBox82 form the pair that ToolStripMenuItem43 sets. Either box recalculates
    ''' only while CheckBox47 is checked.
    ''' </summary>
    Private Sub TextBox83_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox83.TextChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox47.Checked Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox82_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox82.KeyUp
        TextBox82.Text = KeyUpDownChangeTextData(TextBox82.Text, e.KeyCode, 0.0, 1.0, 0.1, 0.1)

    End Sub

    Private Sub TextBox82_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox82.MouseWheel
        ' The wheel uses the same 0.0 to 1.0 range as the keys.
        TextBox82.Text = MouseWheelChangeTextData(TextBox82.Text, e.Delta, 0.0, 1.0)
    End Sub


    Private Sub TextBox82_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox82.TextChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox47.Checked Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub ToolStripMenuItem43_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem43.Click
        Dim s As String
        Dim s1 As String
        Dim s2 As String
        If bStartUpFlg Then Exit Sub
        ' The menu check mark and CheckBox47 are switched together, so they stay in step.
        If ToolStripMenuItem43.Checked = True Then
            ToolStripMenuItem43.Checked = False
            CheckBox47.Checked = False
        Else
            ToolStripMenuItem43.Checked = True
            ' Checking CheckBox47 recalculates through its CheckedChanged handler before the
            ' prompt appears.
            CheckBox47.Checked = True
            ' The prompt shows the current pair joined by a comma. Cancel returns an empty string,
            ' which has no comma and exits below.
            s = InputBox("Please input csaturatuion Level", "Set Satulation Level", TextBox83.Text + "," + TextBox82.Text)
            ' An early exit here skips the CalcAndDisp at the end, although checking CheckBox47
            ' has already recalculated once.
            If InStr(s, ",") < 1 Then Exit Sub
            ' For input "0.5,0.8", s1 becomes "0.5" and s becomes "0.8". Any text after a second
            ' comma stays in s and makes IsNumeric fail.
            s1 = Mid(s, 1, InStr(s, ",") - 1)
            s = Mid(s, InStr(s, ",") + 1)
            ' The prompt accepts only values above 0.1 up to 1.0, while keys and wheel allow 0.0
            ' to 1.0. Each part is checked on its own, and a rejected part keeps its old text.
            If IsNumeric(s1) And Val(s1) > 0.1 And Val(s1) <= 1.0 Then
                ' CheckBox47 is checked by now, so each accepted value recalculates through
                ' TextChanged before the final call below.
                TextBox83.Text = s1
            End If
            If IsNumeric(s) And Val(s) > 0.1 And Val(s) <= 1.0 Then
                TextBox82.Text = s
            End If
        End If
        ' Unchecking CheckBox47 does not recalculate in its handler, so this call is needed after
        ' switching the limits off.
        CalcAndDisp()
    End Sub

    Private Sub CheckBox47_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox47.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' Only the change to checked triggers a recalculation here.
        If CheckBox47.Checked Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' The strip's Opening is not cancelled. Form4 is shown with the name of the text box that it
    ''' is to work on.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Form4.mode = "TextBox13"
        Form4.Show()
    End Sub

    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        Form4.mode = "TextBox14"
        Form4.Show()
    End Sub

    ''' <summary>
    ''' The wheel range 0.05 to 9.99 matches the range that the Base Period prompt enforces.
    ''' </summary>
    Private Sub TextBox84_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox84.MouseWheel
        TextBox84.Text = MouseWheelChangeTextData(TextBox84.Text, e.Delta, 0.05, 9.99)
    End Sub

    ''' <summary>
    ''' Unlike the saturation boxes, every change here recalculates, with no check box gate.
    ''' </summary>
    Private Sub TextBox84_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox84.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub ToolStripMenuItem44_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem44.Click
        Dim s As String
        If bStartUpFlg Then Exit Sub

        ' An empty reply, including Cancel, leaves the text, the check mark and the display
        ' unchanged.
        s = InputBox("Please input Base Period" + vbLf + " 1 is normal:  0.05...9.99" + vbLf + "Power On => set to 1 !!", "Base Period", TextBox84.Text)
        If Len(s) <> 0 Then
            ' Val reads only the leading number, so text such as "abc" gives 0 and is rejected
            ' with the warning.
            If (Val(s) < 0.05) Or (Val(s) > 9.99) Then
                MsgBox("value should be 0.05....9.99 !", MsgBoxStyle.Exclamation, "caution")
                Exit Sub
            End If
            ' The flag is still false here, so this assignment already runs CalcAndDisp through
            ' TextChanged.
            TextBox84.Text = Trim(s)
            ' The flag is raised only while the check mark flips, so handlers that test it stay
            ' idle.
            bStartUpFlg = True
            ' The check mark toggles on every accepted entry, whatever the value, so it does not
            ' show whether the value differs from 1.
            If ToolStripMenuItem44.Checked = True Then
                ToolStripMenuItem44.Checked = False
            Else
                ToolStripMenuItem44.Checked = True
            End If
            bStartUpFlg = False

            ' The flag is lowered again, so this recalculation runs with all handlers active.
            CalcAndDisp()
        End If
    End Sub

    Private Sub RadioButton33_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton33.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' Only the change to checked recalculates. Leaving the option raises CheckedChanged on
        ' another button, whose own handler decides.
        If RadioButton33.Checked Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' The value moves by one inc per 120 of wheel delta and is then clamped.
    ''' </summary>
    Function ChangeText(ByVal s As String, ByVal delta As Double, min As Double, max As Double, inc As Double) As String
        Dim c As Double

        ' Val turns non-numeric text into 0, and the clamp below then lifts it to min.
        c = Val(s)
        ' For "3" with delta −240, c is 3−2=1. At 12 with delta 120, c becomes 13 and is clamped
        ' back to 12.
        c = c + (delta / 120.0) * inc
        If c < min Then c = min
        If c > max Then c = max
        ' Str puts a leading space before non-negative numbers, and Trim removes it.
        ChangeText = Trim(Str(c))
    End Function


    Private Sub TextBox85_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox85.MouseWheel
        ' TextBox85 through TextBox90 all step by 1 per notch within 1 to 12.
        TextBox85.Text = ChangeText(TextBox85.Text, e.Delta, 1.0, 12.0, 1.0)
    End Sub

    Private Sub TextBox85_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox85.TextChanged
        ' After the guard this handler does nothing, so changing these boxes starts no
        ' recalculation.
        If bStartUpFlg Then Exit Sub
    End Sub

    Private Sub TextBox86_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox86.MouseWheel
        TextBox86.Text = ChangeText(TextBox86.Text, e.Delta, 1.0, 12.0, 1.0)
    End Sub

    Private Sub TextBox86_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox86.TextChanged
        If bStartUpFlg Then Exit Sub
    End Sub

    Private Sub TextBox87_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox87.MouseWheel
        TextBox87.Text = ChangeText(TextBox87.Text, e.Delta, 1.0, 12.0, 1.0)
    End Sub

    Private Sub TextBox87_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox87.TextChanged
        If bStartUpFlg Then Exit Sub
    End Sub

    Private Sub TextBox88_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox88.MouseWheel
        TextBox88.Text = ChangeText(TextBox88.Text, e.Delta, 1.0, 12.0, 1.0)
    End Sub

    Private Sub TextBox88_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox88.TextChanged
        If bStartUpFlg Then Exit Sub
    End Sub

    Private Sub TextBox89_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox89.MouseWheel
        TextBox89.Text = ChangeText(TextBox89.Text, e.Delta, 1.0, 12.0, 1.0)
    End Sub

    Private Sub TextBox89_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox89.TextChanged
        If bStartUpFlg Then Exit Sub
    End Sub

    Private Sub TextBox90_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox90.MouseWheel
        TextBox90.Text = ChangeText(TextBox90.Text, e.Delta, 1.0, 12.0, 1.0)
    End Sub

    Private Sub TextBox90_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox90.TextChanged
        If bStartUpFlg Then Exit Sub
    End Sub

    Private Sub Button22_Click(sender As Object, e As System.EventArgs) Handles Button22.Click
        If bStartUpFlg Then Exit Sub
        ' The layout must be set before DisplayGraphs draws. The three buttons differ only in the
        ' second argument, which is 2, 3 or 4.
        SetGraphArrange(2, 2)
        DisplayGraphs()
    End Sub

    Private Sub Button23_Click(sender As Object, e As System.EventArgs) Handles Button23.Click
        If bStartUpFlg Then Exit Sub
        SetGraphArrange(2, 3)
        DisplayGraphs()
    End Sub

    Private Sub Button24_Click(sender As Object, e As System.EventArgs) Handles Button24.Click
        If bStartUpFlg Then Exit Sub
        SetGraphArrange(2, 4)
        DisplayGraphs()
    End Sub

End Class
