' Handles the form's menu commands and the input controls that feed its calculation. Radio buttons
' choose a mode and set which text boxes are enabled, while check boxes, list boxes and text boxes
' trigger a recompute through CalcAndDisp or through the paired CalcFFT/DispFFT and peak-drawing
' routines. The shared flag bStartUpFlg acts as a guard: many handlers return at once while it is
' True. Handlers that change several controls raise it around their own writes, so the TextChanged
' handlers those writes trigger stay idle, then lower it and recalculate once. KeyUp and
' MouseWheel handlers only rewrite a box's text, and the recalculation comes from that box's
' TextChanged handler. IdealCondition swaps five inputs for fixed values and later restores them
' through the shared strings sTrr, sTf, sToff, sZoCo and sCoZi.
Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub LoadWaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadWaveToolStripMenuItem.Click

    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' Passes the "PULSER" selector to DataSave; the ToolStripMenuItem3 handler below passes
        ' "ALL" to the same routine.
        DataSave("PULSER")
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click

        DataSave("ALL")

    End Sub

    ''' <summary>
    ''' End stops the whole program at once, so no form-closing handlers or other cleanup code run
    ''' after it.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    ''' <summary>
    ''' Selecting this mode enables TextBox4, 5, 6 and 61 and disables TextBox7, 8, 9, 30 and 62.
    ''' RadioButton7 enables both groups and RadioButton9 disables all of them, so the three buttons
    ''' choose between no group, the first group only, and both groups.
    ''' </summary>
    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged
        ' While bStartUpFlg is True the handler leaves control states and results untouched; the
        ' same guard opens most handlers below.
        If bStartUpFlg Then Exit Sub
        Me.TextBox4.Enabled = True
        Me.TextBox4.BackColor = Color.White
        Me.TextBox5.Enabled = True
        Me.TextBox6.Enabled = True
        Me.TextBox7.Enabled = False
        ' DefaultBackColor gives the disabled box the standard look again; a mode that enables it
        ' sets it back to white.
        Me.TextBox7.BackColor = Control.DefaultBackColor
        Me.TextBox8.Enabled = False
        Me.TextBox9.Enabled = False
        ' TextBox29 follows CheckBox7 here, matching the rule CheckBox7_CheckedChanged applies
        ' when the check box itself is toggled.
        If CheckBox7.Checked Then
            Me.TextBox29.Enabled = True
        Else
            Me.TextBox29.Enabled = False
        End If
        Me.TextBox30.Enabled = False
        Me.TextBox61.Enabled = True
        Me.TextBox62.Enabled = False
        ' CheckedChanged fires for the button being cleared as well as for the one being set; the
        ' Checked test lets only the newly selected button recalculate, so switching modes runs
        ' CalcAndDisp once.
        If RadioButton8.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        If bStartUpFlg Then Exit Sub
        Me.TextBox4.Enabled = False
        Me.TextBox4.BackColor = Control.DefaultBackColor
        Me.TextBox5.Enabled = False
        Me.TextBox6.Enabled = False
        Me.TextBox7.Enabled = False
        Me.TextBox7.BackColor = Control.DefaultBackColor
        Me.TextBox8.Enabled = False
        Me.TextBox9.Enabled = False
        Me.TextBox29.Enabled = False
        Me.TextBox30.Enabled = False
        Me.TextBox61.Enabled = False
        Me.TextBox62.Enabled = False
        If RadioButton9.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If bStartUpFlg Then Exit Sub
        Me.TextBox4.Enabled = True
        Me.TextBox4.BackColor = Color.White
        Me.TextBox5.Enabled = True
        Me.TextBox6.Enabled = True
        Me.TextBox7.Enabled = True
        Me.TextBox7.BackColor = Color.White
        Me.TextBox8.Enabled = True
        Me.TextBox9.Enabled = True
        If CheckBox7.Checked Then
            Me.TextBox29.Enabled = True
        Else
            Me.TextBox29.Enabled = False
        End If
        ' TextBox30 is enabled only in this mode and only while CheckBox8 is checked, the same
        ' pair of conditions that CheckBox8_CheckedChanged tests.
        If CheckBox8.Checked Then
            Me.TextBox30.Enabled = True
        Else
            Me.TextBox30.Enabled = False
        End If
        Me.TextBox61.Enabled = True
        Me.TextBox62.Enabled = True
        If RadioButton7.Checked Then CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Up and Down step by 1, PageUp and PageDown by 10. Str$ puts a leading space before a
    ''' non-negative number, and Val skips that space when the text is read back.
    ''' </summary>
    Private Sub TextBox26_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox26.KeyUp
        ' The 5 to 16 clamp and the recalculation happen in TextChanged.
        If e.KeyCode = Keys.Up Then TextBox26.Text = Str$(1 + Val(TextBox26.Text))
        If e.KeyCode = Keys.PageUp Then TextBox26.Text = Str$(10 + Val(TextBox26.Text))
        If e.KeyCode = Keys.Down Then TextBox26.Text = Str$(-1 + Val(TextBox26.Text))
        If e.KeyCode = Keys.PageDown Then TextBox26.Text = Str$(-10 + Val(TextBox26.Text))
    End Sub

    Private Sub TextBox26_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26.TextChanged
        If bStartUpFlg Then Exit Sub
        ' Val returns 0 for text that does not start with a number, so an empty or non-numeric
        ' entry falls to the lower clamp and becomes 5.
        nnx = Val(TextBox26.Text)
        If nnx > 16 Then
            nnx = 30
            TextBox26.Text = "16"
        End If
        ' Writing the clamped text raises TextChanged again inside this call. The nested call
        ' reads 5, passes both tests and recalculates, then this call finishes and recalculates
        ' once more. Example: typing 3 leaves nnx at 5 and the box showing 5.
        If nnx < 5 Then
            nnx = 5
            TextBox26.Text = "5"
        End If
        ' Refresh repaints the form synchronously, so the corrected text is on screen before
        ' CalcAndDisp starts.
        Me.Refresh()
        CalcAndDisp()
    End Sub


    ''' <summary>
    ''' Like buttons 11 to 14, this button only triggers a recalculation, and only for the event
    ''' raised when it becomes selected.
    ''' </summary>
    Private Sub RadioButton10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton10.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton10.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton11.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton11.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton12.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton12.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton13.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton13.Checked Then CalcAndDisp()
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' Without a loaded wave file the button stays selected, but no recalculation runs; the
        ' user sees the warning and the earlier results stay on screen.
        If RadioButton6.Checked And ExtFileLoaded = False Then
            MsgBox("Please Load Wave File at first", MsgBoxStyle.OkOnly, "Caution")
            Exit Sub
        End If
        If RadioButton6.Checked Then CalcAndDisp()
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Unlike TextBox26, PageUp and PageDown step by 1 here, the same as Up and Down; the 1 to 4
    ''' range is enforced by TextChanged.
    ''' </summary>
    Private Sub TextBox27_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox27.KeyUp
        If e.KeyCode = Keys.Up Then TextBox27.Text = Str$(1 + Val(TextBox27.Text))
        If e.KeyCode = Keys.PageUp Then TextBox27.Text = Str$(1 + Val(TextBox27.Text))
        If e.KeyCode = Keys.Down Then TextBox27.Text = Str$(-1 + Val(TextBox27.Text))
        If e.KeyCode = Keys.PageDown Then TextBox27.Text = Str$(-1 + Val(TextBox27.Text))
    End Sub


    Private Sub TextBox27_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox27.MouseWheel
        If bStartUpFlg Then Exit Sub
        Dim d As Double
        d = Val(TextBox27.Text)
        ' Values beyond 30 in magnitude are not stepped, only rewritten by Format; the TextChanged
        ' clamp then pulls them back into 1 to 4.
        If Abs(d) <= 30 Then
            ' A standard wheel notch reports a Delta of 120, so each notch moves the value by 1;
            ' smaller deltas add fractions.
            d = d + e.Delta / 120
            ' The \ operator converts d to Long before dividing, and that conversion rounds to the
            ' nearest integer with ties to even, so 2.5 becomes 2 and 3.5 becomes 4.
            d = d \ 1 * 1
        End If
        TextBox27.Text = Format(d, "0")
    End Sub

    Private Sub TextBox27_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox27.TextChanged
        If bStartUpFlg Then Exit Sub
        ' Out-of-range text is rewritten before the recalculation, which re-enters this handler
        ' with the clamped value and recalculates there as well. Empty text reads as 0 and becomes
        ' 1.
        If Val(TextBox27.Text) < 1 Then TextBox27.Text = "1"
        If Val(TextBox27.Text) > 4 Then TextBox27.Text = "4"
        Me.Refresh()
        CalcAndDisp()
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' Raising the flag keeps any handler triggered by the Enabled changes from recalculating;
        ' the single CalcAndDisp after lowering it covers both boxes.
        bStartUpFlg = True
        If CheckBox6.Checked Then
            TextBox28.Enabled = True
            TextBox60.Enabled = True
        Else
            TextBox28.Enabled = False
            TextBox60.Enabled = False
        End If
        bStartUpFlg = False
        CalcAndDisp()
    End Sub

    Private Sub TextBox28_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox28.KeyUp
        TextBox28.Text = KeyUpDownChangeTextData(TextBox28.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox28_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox28.MouseWheel
        TextBox28.Text = MouseWheelChangeTextData(TextBox28.Text, e.Delta, 0.01, 99.99)
    End Sub

    ''' <summary>
    ''' Key, wheel and typed edits of TextBox28 all arrive here, and this is the only place where
    ''' they lead to a recalculation.
    ''' </summary>
    Private Sub TextBox28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox29_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox29.KeyUp
        TextBox29.Text = KeyUpDownChangeTextData(TextBox29.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox29_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox29.MouseWheel
        TextBox29.Text = MouseWheelChangeTextData(TextBox29.Text, e.Delta, 0.01, 99.99)
    End Sub

    Private Sub TextBox29_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox29.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox30_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox30.KeyUp
        TextBox30.Text = KeyUpDownChangeTextData(TextBox30.Text, e.KeyCode, 0.001, 99.999, 0.001, 1)
    End Sub

    Private Sub TextBox30_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox30.MouseWheel
        TextBox30.Text = MouseWheelChangeTextData(TextBox30.Text, e.Delta, 0.01, 99.99)
    End Sub

    Private Sub TextBox30_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox30.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If bStartUpFlg Then Exit Sub
        bStartUpFlg = True
        ' TextBox29 and TextBox61 can be enabled only in the RadioButton7 and RadioButton8 modes;
        ' under RadioButton9 the check box has no effect on them.
        If (RadioButton7.Checked Or RadioButton8.Checked) And CheckBox7.Checked Then
            TextBox29.Enabled = True
            TextBox61.Enabled = True
        Else
            TextBox29.Enabled = False
            TextBox61.Enabled = False
        End If
        bStartUpFlg = False
        CalcAndDisp()
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If bStartUpFlg Then Exit Sub
        bStartUpFlg = True
        ' TextBox30 and TextBox62 need RadioButton7, the only mode that enables the second group.
        If RadioButton7.Checked And CheckBox8.Checked Then
            TextBox30.Enabled = True
            TextBox62.Enabled = True
        Else
            TextBox30.Enabled = False
            TextBox62.Enabled = False
        End If
        bStartUpFlg = False
        CalcAndDisp()
    End Sub


    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox4.Checked Then
            bStartUpFlg = True
            ' Sets TextBox25 to a quarter of TextBox15, with the flag raised so handlers guarded
            ' by it skip recalculation.
            TextBox25.Text = Str$(Val(TextBox15.Text) / 4)
            bStartUpFlg = False
        End If
        ' Unchecking CheckBox4 leaves the plots as they are. Checking it recomputes both spectra,
        ' each calculation running before its display. Example: with TextBox15 holding 100,
        ' TextBox25 first receives " 25".
        If CheckBox4.Checked Then
            CalcFFT1()
            DispFFT1()
            CalcFFT2()
            DispFFT2()
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If bStartUpFlg Then Exit Sub
        ' CheckBox9 has an effect here only while CheckBox4 is checked; it then reruns the same
        ' four steps as checking CheckBox4.
        If CheckBox4.Checked Then
            CalcFFT1()
            DispFFT1()
            CalcFFT2()
            DispFFT2()
        End If
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If bStartUpFlg Then Exit Sub
        ' A ListBox1 change always recomputes and redraws the first spectrum, unlike ListBox2,
        ' which picks among several paths.
        CalcFFT1() : DispFFT1()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        If bStartUpFlg Then Exit Sub
        ' Precedence: a checked CheckBox12 redraws the second peak plot and stops. Otherwise a
        ' checked CheckBox4 recomputes the second spectrum. Otherwise the first character of
        ' sPeekType picks the drawing, with any character other than Z using DrawPeek2.
        If CheckBox12.Checked = True Then
            DrawPeek2() : Exit Sub
        End If
        If CheckBox4.Checked Then
            CalcFFT2() : DispFFT2() : Exit Sub
        End If
        If Mid(sPeekType, 1, 1) = "Z" Then DrawZPeek2() Else DrawPeek2()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click

    End Sub

    Private Sub TextBox31_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox31.KeyUp
        TextBox31.Text = KeyUpDownChangeTextData(TextBox31.Text, e.KeyCode, 0, 99.99, 0.01, 1)
    End Sub

    Private Sub TextBox31_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox31.MouseWheel
        TextBox31.Text = MouseWheelChangeTextData(TextBox31.Text, e.Delta, 0, 99.99)
    End Sub

    Private Sub TextBox31_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox31.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox32_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox32.KeyUp
        ' TextBox31 and TextBox32 allow 0 as their lower bound, unlike the 0.001 used for
        ' TextBox28 to 30; TextBox32 passes 0.1 as its last argument where TextBox31 passes 1.
        TextBox32.Text = KeyUpDownChangeTextData(TextBox32.Text, e.KeyCode, 0, 99.99, 0.01, 0.1)
    End Sub

    Private Sub TextBox32_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox32.MouseWheel
        TextBox32.Text = MouseWheelChangeTextData(TextBox32.Text, e.Delta, 0, 99.99)
    End Sub

    Private Sub TextBox32_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox32.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub


    Private Sub TextBox35_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox35.KeyUp

        ' Steps are multiplicative: Up doubles, PageUp multiplies by 10, Down halves and PageDown
        ' divides by 10.
        If e.KeyCode = Keys.Up Then
            TextBox35.Text = Str$(2 * Val(TextBox35.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox35.Text = Str$(10 * Val(TextBox35.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox35.Text = Str$(0.5 * Val(TextBox35.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox35.Text = Str$(Val(TextBox35.Text) / 10)
        End If
        ' Because the steps multiply, 0 stays 0 and a negative value stays negative; the lower
        ' clamp catches both and writes 1e-13. Str$ writes very small or very large results in E
        ' notation, which Val reads back.
        If Val(TextBox35.Text) < 1.0E-13 Then TextBox35.Text = "1e-13"
        ' The leading space in " 1e13" matches the form Str$ gives positive numbers.
        If Val(TextBox35.Text) > 1.0E+13 Then TextBox35.Text = " 1e13"
    End Sub

    Private Sub TextBox35_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox35.MouseWheel
        If bStartUpFlg Then Exit Sub
        Dim d As Double
        d = Val(TextBox35.Text)
        ' The step grows with the magnitude. One 120 notch adds 1e-5 up to 7e-4, 1e-4 up to 7e-3,
        ' and so on, up to 100 above 700. Each band then snaps d to its step grid.
        If Abs(d) <= 7.0E-04 Then
            ' The smallest band skips the snap, so the stepped value keeps its full precision
            ' until Format below cuts it to two significant digits.
            d = d + e.Delta / 1.2E+07

        ElseIf Abs(d) <= 7.0E-03 Then
            d = d + e.Delta / 1.2E+06
            ' Example: 0.005 plus one notch is 0.0051, 1e4 times that is 51, and the result 0.0051
            ' shows as 5.1e-3. When the product is fractional, the \ conversion rounds it to
            ' nearest, so the snap can move a value up as well as down.
            d = (1.0E+04 * d \ 1) * 1.0E-04
        ElseIf Abs(d) <= 7.0E-02 Then
            d = d + e.Delta / 1.2E+05
            d = (1.0E+03 * d \ 1) * 1.0E-03
        ElseIf Abs(d) <= 7.0E-01 Then
            d = d + e.Delta / 1.2E+04
            d = (1.0E+02 * d \ 1) * 1.0E-02
        ElseIf Abs(d) <= 7.0E+00 Then
            d = d + e.Delta / 1.2E+03
            d = (1.0E+01 * d \ 1) * 1.0E-01
        ElseIf Abs(d) <= 7.0E+01 Then
            d = d + e.Delta / 120
            d = d \ 1 * 1
        ElseIf Abs(d) <= 7.0E+02 Then
            d = d + e.Delta / 12
            ' Example: 123 plus one notch is 133, 133 \ 10 is 13, and 130 shows as 1.3e2.
            d = (d \ 10) * 10
        Else
            d = d + e.Delta / 1.2
            d = (d \ 100) * 100
        End If
        ' The 0.0e0 format keeps two significant digits, so the text written back can be coarser
        ' than d; 6.4 shows as 6.4e0 and 130 as 1.3e2.
        TextBox35.Text = Format(d, "0.0e0")
        ' Clamping after formatting keeps the value within 1e-13 to 1e13, so the wheel cannot
        ' reach zero or go negative.
        If Val(TextBox35.Text) < 1.0E-13 Then TextBox35.Text = "1e-13"
        If Val(TextBox35.Text) > 1.0E+13 Then TextBox35.Text = " 1e13"
    End Sub

    Private Sub TextBox35_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox35.TextChanged
        If bStartUpFlg Then Exit Sub
        ' While CheckBox2 is checked, edits here stay in the box but start no recalculation;
        ' TextBox33, 34 and 36 follow the same rule.
        If CheckBox2.Checked = True Then Exit Sub
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Uses the same multiplicative stepping and the same 1e-13 to 1e13 clamp as TextBox35.
    ''' </summary>
    Private Sub TextBox34_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox34.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox34.Text = Str$(2 * Val(TextBox34.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox34.Text = Str$(10 * Val(TextBox34.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox34.Text = Str$(0.5 * Val(TextBox34.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox34.Text = Str$(Val(TextBox34.Text) / 10)
        End If
        If Val(TextBox34.Text) < 1.0E-13 Then TextBox34.Text = "1e-13"
        If Val(TextBox34.Text) > 1.0E+13 Then TextBox34.Text = " 1e13"
    End Sub

    Private Sub TextBox34_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox34.MouseWheel
        If bStartUpFlg Then Exit Sub
        Dim d As Double
        d = Val(TextBox34.Text)
        ' Uses the same banded wheel step, snapping, two-digit format and clamp as TextBox35.
        If Abs(d) <= 7.0E-04 Then
            d = d + e.Delta / 1.2E+07

        ElseIf Abs(d) <= 7.0E-03 Then
            d = d + e.Delta / 1.2E+06
            d = (1.0E+04 * d \ 1) * 1.0E-04
        ElseIf Abs(d) <= 7.0E-02 Then
            d = d + e.Delta / 1.2E+05
            d = (1.0E+03 * d \ 1) * 1.0E-03
        ElseIf Abs(d) <= 7.0E-01 Then
            d = d + e.Delta / 1.2E+04
            d = (1.0E+02 * d \ 1) * 1.0E-02
        ElseIf Abs(d) <= 7.0E+00 Then
            d = d + e.Delta / 1.2E+03
            d = (1.0E+01 * d \ 1) * 1.0E-01
        ElseIf Abs(d) <= 7.0E+01 Then
            d = d + e.Delta / 120
            d = d \ 1 * 1
        ElseIf Abs(d) <= 7.0E+02 Then
            d = d + e.Delta / 12
            d = (d \ 10) * 10
        Else
            d = d + e.Delta / 1.2
            d = (d \ 100) * 100
        End If
        TextBox34.Text = Format(d, "0.0e0")
        If Val(TextBox34.Text) < 1.0E-13 Then TextBox34.Text = "1e-13"
        If Val(TextBox34.Text) > 1.0E+13 Then TextBox34.Text = " 1e13"
    End Sub

    Private Sub TextBox34_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox34.TextChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox2.Checked = True Then Exit Sub
        CalcAndDisp()
    End Sub


    Private Sub TextBox33_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox33.KeyUp
        ' Uses the same multiplicative stepping and the same clamp as TextBox35.
        If e.KeyCode = Keys.Up Then
            TextBox33.Text = Str$(2 * Val(TextBox33.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox33.Text = Str$(10 * Val(TextBox33.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox33.Text = Str$(0.5 * Val(TextBox33.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox33.Text = Str$(Val(TextBox33.Text) / 10)
        End If
        If Val(TextBox33.Text) < 1.0E-13 Then TextBox33.Text = "1e-13"
        If Val(TextBox33.Text) > 1.0E+13 Then TextBox33.Text = " 1e13"
    End Sub

    Private Sub TextBox33_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox33.MouseWheel
        If bStartUpFlg Then Exit Sub
        Dim d As Double
        d = Val(TextBox33.Text)
        ' Uses the same banded wheel step as TextBox35, ending in the same clamp.
        If Abs(d) <= 7.0E-04 Then
            d = d + e.Delta / 1.2E+07

        ElseIf Abs(d) <= 7.0E-03 Then
            d = d + e.Delta / 1.2E+06
            d = (1.0E+04 * d \ 1) * 1.0E-04
        ElseIf Abs(d) <= 7.0E-02 Then
            d = d + e.Delta / 1.2E+05
            d = (1.0E+03 * d \ 1) * 1.0E-03
        ElseIf Abs(d) <= 7.0E-01 Then
            d = d + e.Delta / 1.2E+04
            d = (1.0E+02 * d \ 1) * 1.0E-02
        ElseIf Abs(d) <= 7.0E+00 Then
            d = d + e.Delta / 1.2E+03
            d = (1.0E+01 * d \ 1) * 1.0E-01
        ElseIf Abs(d) <= 7.0E+01 Then
            d = d + e.Delta / 120
            d = d \ 1 * 1
        ElseIf Abs(d) <= 7.0E+02 Then
            d = d + e.Delta / 12
            d = (d \ 10) * 10
        Else
            d = d + e.Delta / 1.2
            d = (d \ 100) * 100
        End If
        TextBox33.Text = Format(d, "0.0e0")
        If Val(TextBox33.Text) < 1.0E-13 Then TextBox33.Text = "1e-13"
        If Val(TextBox33.Text) > 1.0E+13 Then TextBox33.Text = " 1e13"
    End Sub

    Private Sub TextBox33_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox33.TextChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox2.Checked = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox36_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox36.KeyUp
        ' Uses the same multiplicative stepping and the same clamp as TextBox35.
        If e.KeyCode = Keys.Up Then
            TextBox36.Text = Str$(2 * Val(TextBox36.Text))
        ElseIf e.KeyCode = Keys.PageUp Then
            TextBox36.Text = Str$(10 * Val(TextBox36.Text))
        ElseIf e.KeyCode = Keys.Down Then
            TextBox36.Text = Str$(0.5 * Val(TextBox36.Text))
        ElseIf e.KeyCode = Keys.PageDown Then
            TextBox36.Text = Str$(Val(TextBox36.Text) / 10)
        End If
        If Val(TextBox36.Text) < 1.0E-13 Then TextBox36.Text = "1e-13"
        If Val(TextBox36.Text) > 1.0E+13 Then TextBox36.Text = " 1e13"
    End Sub

    Private Sub TextBox36_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox36.MouseWheel
        If bStartUpFlg Then Exit Sub
        Dim d As Double
        d = Val(TextBox36.Text)
        ' Uses the same banded wheel step as TextBox35, ending in the same clamp.
        If Abs(d) <= 7.0E-04 Then
            d = d + e.Delta / 1.2E+07

        ElseIf Abs(d) <= 7.0E-03 Then
            d = d + e.Delta / 1.2E+06
            d = (1.0E+04 * d \ 1) * 1.0E-04
        ElseIf Abs(d) <= 7.0E-02 Then
            d = d + e.Delta / 1.2E+05
            d = (1.0E+03 * d \ 1) * 1.0E-03
        ElseIf Abs(d) <= 7.0E-01 Then
            d = d + e.Delta / 1.2E+04
            d = (1.0E+02 * d \ 1) * 1.0E-02
        ElseIf Abs(d) <= 7.0E+00 Then
            d = d + e.Delta / 1.2E+03
            d = (1.0E+01 * d \ 1) * 1.0E-01
        ElseIf Abs(d) <= 7.0E+01 Then
            d = d + e.Delta / 120
            d = d \ 1 * 1
        ElseIf Abs(d) <= 7.0E+02 Then
            d = d + e.Delta / 12
            d = (d \ 10) * 10
        Else
            d = d + e.Delta / 1.2
            d = (d \ 100) * 100
        End If
        TextBox36.Text = Format(d, "0.0e0")
        If Val(TextBox36.Text) < 1.0E-13 Then TextBox36.Text = "1e-13"
        If Val(TextBox36.Text) > 1.0E+13 Then TextBox36.Text = " 1e13"
    End Sub

    Private Sub TextBox36_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox36.TextChanged
        If bStartUpFlg Then Exit Sub
        If CheckBox2.Checked = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click

    End Sub

    Private Sub RadioButton14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton14.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton14.Checked Then CalcAndDisp()
    End Sub
    ''' <summary>
    ''' Button5's caption is the only record of which state is active. A caption starting with Ideal
    ''' saves five inputs and writes fixed values; any other caption writes the saved strings back.
    ''' The flag stays raised across all ten text writes, so their TextChanged handlers skip
    ''' recalculation, and one CalcAndDisp runs at the end.
    ''' </summary>
    Public Sub IdealCondition()
        bStartUpFlg = True

        If Mid(Button5.Text, 1, 5) = "Ideal" Then
            Button5.Text = "Ret."
            Button5.BackColor = Color.Yellow
            ' The saved strings live in shared fields so that the next call can restore them;
            ' restoring depends on an earlier Ideal call having filled them.
            sTrr = TextBox31.Text
            sTf = TextBox32.Text
            sToff = TextBox24.Text
            sZoCo = TextBox13.Text
            sCoZi = TextBox14.Text
            TextBox31.Text = "0"
            TextBox32.Text = "0"
            TextBox24.Text = "0"
            TextBox13.Text = "0.01"
            TextBox14.Text = "100"
        Else
            Button5.Text = "Ideal"
            Button5.BackColor = Control.DefaultBackColor
            TextBox31.Text = sTrr
            TextBox32.Text = sTf
            TextBox24.Text = sToff
            TextBox13.Text = sZoCo
            TextBox14.Text = sCoZi
        End If
        bStartUpFlg = False
        CalcAndDisp()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' A click while the flag is raised, for example during another handler's batch of writes,
        ' is ignored.
        If bStartUpFlg Then Exit Sub
        IdealCondition()
    End Sub

    Private Sub TextBox37_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox37.KeyUp
        TextBox37.Text = KeyUpDownChangeTextData(TextBox37.Text, e.KeyCode, 0.01, 100, 0.01, 1)
    End Sub

    Private Sub TextBox37_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox37.MouseWheel
        If bStartUpFlg Then Exit Sub
        TextBox37.Text = MouseWheelChangeTextData(TextBox37.Text, e.Delta, 0.01, 100)
    End Sub

    ''' <summary>
    ''' Any text change, whether typed or written by the key and wheel helpers, recalculates unless
    ''' the flag is raised.
    ''' </summary>
    Private Sub TextBox37_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox37.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Redraws both peak plots according to the first character of sPeekType: T picks the plain
        ' pair, Z picks the Z pair, and any other character draws nothing, unlike ListBox2, which
        ' falls back to DrawPeek2.
        If Mid(sPeekType, 1, 1) = "T" Then
            DrawPeek1()
            DrawPeek2()
        End If
        If Mid(sPeekType, 1, 1) = "Z" Then
            DrawZPeek1()
            DrawZPeek2()
        End If
    End Sub
End Class
