' Event handlers for the form's receiver-cable, amplifier-filter and related numeric inputs, with
' a few menu items that hand work to DataOpen, DataSave and Form4. Numeric boxes change on arrow
' keys, page keys and the mouse wheel, through the shared KeyUpDownChangeTextData and
' MouseWheelChangeTextData helpers or through inline stepping and clamping. Each TextChanged or
' CheckedChanged handler calls CalcAndDisp only when bStartUpFlg is False and, for most boxes,
' only when the checkbox that enables that group is ticked. The two input dialogs set bStartUpFlg
' to True while they change checkboxes and menu checks, so those handlers skip, then clear it and
' recalculate once. Menu check marks and checkboxes mirror each other: ToolStripMenuItem20 with
' CheckBox29, ToolStripMenuItem19 with CheckBox28, ToolStripMenuItem22 with CheckBox25 and
' CheckBox26.
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.Win32


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for the receiver cable delay and two reflection values in one "delay : ra : rt" string,
    ''' prefilled from TextBox51, TextBox50 and TextBox49. It writes them back, asks whether to use
    ''' the cable, syncs ToolStripMenuItem20 and CheckBox29, and recalculates.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        Dim strSbuf As String
        Dim strVal0 As String
        Dim strVal1 As String
        Dim strVal2 As String


        ' The prefill uses " : " as the separator. The parser below splits only on ":" and each
        ' part is trimmed later, so the spaces do no harm.
        strSbuf = TextBox51.Text & " : " & TextBox50.Text & " : " & TextBox49.Text


        strVal0 = InputBox("Please input Receiver Cable Data as" & vbLf _
                           & " delay: ra : rt" & vbLf & _
                           "ra= refrection at Amprefire" & vbLf & _
                           "rt=refrection at Transducer" & vbLf & _
                           "50ohm1m==4.7nS", _
                            "Rcv. Cable", strSbuf)

        'check 1
        If Len(strVal0) = 0 Then
            Exit Sub
        Else
            ' Appending ":" guarantees that InStr finds a separator even in the last part. For
            ' "4.7 : 0.1 : -0.2" this takes "4.7 ", then leaves " 0.1 : -0.2" for the next split.
            strVal1 = Mid(strVal0, 1, InStr(strVal0 & ":", ":") - 1)
            strVal0 = Mid(strVal0, InStr(strVal0 & ":", ":") + 1)
            ' Continuing the example, strVal2 becomes " 0.1 " and strVal0 is left as " -0.2". With
            ' only two parts strVal0 ends up "", and with four parts it keeps "3:4". Either way it
            ' fails IsNumeric, and nothing is written.
            strVal2 = Mid(strVal0, 1, InStr(strVal0 & ":", ":") - 1)
            strVal0 = Mid(strVal0, InStr(strVal0 & ":", ":") + 1)
            '''check2
            If (IsNumeric(strVal1) = True) And (IsNumeric(strVal2) = True) And (IsNumeric(strVal0) = True) Then

                ' Both reflection coefficients must lie strictly between -1 and 1; the delay has
                ' no range check here. On refusal, or on non-numeric input, no box changes but the
                ' form still recalculates below.
                If (Math.Abs(Val(strVal2)) >= 1) Or (Math.Abs(Val(strVal0)) >= 1) Then

                    MsgBox("-1 < [Refrect values] <1  !", MsgBoxStyle.Exclamation, "caution")
                Else
                    strSbuf = Trim(strVal1) & ":" & Trim(strVal2) & ":" & Trim(strVal0)
                    ' Each value is trimmed before display, so the surrounding spaces from " : "
                    ' separators never reach the boxes.
                    TextBox51.Text = Trim(strVal1)
                    TextBox50.Text = Trim(strVal2)
                    TextBox49.Text = Trim(strVal0)

                    ' Raising the flag makes CheckBox29_CheckedChanged return at once when
                    ' CheckBox29 is set below. It then neither rewrites ToolStripMenuItem20 nor
                    ' recalculates before this dialog finishes.
                    bStartUpFlg = True
                    ' The same question is asked whatever the current state. Only the answer that
                    ' changes the state acts, so the menu check always ends up equal to the
                    ' answer.
                    If ToolStripMenuItem20.Checked = True Then
                        If MsgBox("UseRcv. Cable?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                            ToolStripMenuItem20.Checked = False
                        End If
                    Else
                        If MsgBox("UseRcv. Cable?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                            ToolStripMenuItem20.Checked = True
                        End If

                    End If
                    ' CheckBox29 is copied from the menu check here, the reverse of the direction
                    ' used in CheckBox29_CheckedChanged.
                    If ToolStripMenuItem20.Checked = True Then
                        CheckBox29.Checked = True
                    Else
                        CheckBox29.Checked = False
                    End If
                End If

            End If
        End If
        ' The flag is cleared on every path that reaches here: accepted input, an out-of-range
        ' refusal, or non-numeric input.
        bStartUpFlg = False
        CalcAndDisp()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' Opening uses the "STATUS" mode of DataOpen; what is read is decided there.
        DataOpen("STATUS")
    End Sub

    Private Sub ReceveOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceveOnlyToolStripMenuItem.Click
        ' Ignored during startup. Either direction clears bRcvDataAvailable, so toggling always
        ' discards previously received data. No recalculation happens here.
        If bStartUpFlg = False Then
            If ReceveOnlyToolStripMenuItem.Checked = True Then
                ReceveOnlyToolStripMenuItem.Checked = False
                bRcvDataAvailable = False
            Else
                ReceveOnlyToolStripMenuItem.Checked = True
                bRcvDataAvailable = False
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        ' Saving uses the "AMP" mode of DataSave.
        DataSave("AMP")
    End Sub

    Private Sub TextBox46_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox46.KeyUp
        ' The key helper receives 0.01 and 99.99 here, then 0.01 and 1. The wheel handler below
        ' passes the same 0.01 and 99.99 pair, so key and wheel edits share one range.
        TextBox46.Text = KeyUpDownChangeTextData(TextBox46.Text, e.KeyCode, 0.01, 99.99, 0.01, 1)
    End Sub

    Private Sub TextBox46_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox46.MouseWheel
        TextBox46.Text = MouseWheelChangeTextData(TextBox46.Text, e.Delta, 0.01, 99.99)
    End Sub

    ''' <summary>
    ''' TextBox46, TextBox47 and TextBox48 recalculate only while CheckBox28 is ticked. They use the
    ''' same limits as TextBox51, TextBox50 and TextBox49, which depend on CheckBox29 instead.
    ''' </summary>
    Private Sub TextBox46_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox46.TextChanged
        If bStartUpFlg = False Then
            If CheckBox28.Checked() = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox51_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox51.KeyUp
        ' These are the same limits and steps as TextBox46. This box receives the delay part of
        ' the receiver cable dialog.
        TextBox51.Text = KeyUpDownChangeTextData(TextBox51.Text, e.KeyCode, 0.01, 99.99, 0.01, 1)
    End Sub

    Private Sub TextBox51_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox51.MouseWheel
        TextBox51.Text = MouseWheelChangeTextData(TextBox51.Text, e.Delta, 0.01, 99.99)
    End Sub

    ''' <summary>
    ''' Typed or stepped changes to the cable delay take effect only while CheckBox29 is ticked.
    ''' </summary>
    Private Sub TextBox51_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox51.TextChanged
        If bStartUpFlg = False Then
            If CheckBox29.Checked() = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox47_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox47.KeyUp
        ' The key helper receives -0.99 and 0.99 here, then 0.01 and 0.1. The wheel handler passes
        ' the same -0.99 to 0.99 pair, which keeps this value strictly inside the -1 to 1 band the
        ' cable dialog demands.
        TextBox47.Text = KeyUpDownChangeTextData(TextBox47.Text, e.KeyCode, -0.99, 0.99, 0.01, 0.1)
    End Sub

    Private Sub TextBox47_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox47.MouseWheel
        TextBox47.Text = MouseWheelChangeTextData(TextBox47.Text, e.Delta, -0.99, 0.99)
    End Sub

    Private Sub TextBox47_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox47.TextChanged
        If bStartUpFlg = False Then
            If CheckBox28.Checked() = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox48_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox48_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox48.KeyUp
        ' This uses the same -0.99 to 0.99 setup as TextBox47.
        TextBox48.Text = KeyUpDownChangeTextData(TextBox48.Text, e.KeyCode, -0.99, 0.99, 0.01, 0.1)
    End Sub

    Private Sub TextBox48_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox48.MouseWheel
        TextBox48.Text = MouseWheelChangeTextData(TextBox48.Text, e.Delta, -0.99, 0.99)
    End Sub

    Private Sub TextBox48_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox48.TextChanged
        If bStartUpFlg = False Then
            If CheckBox28.Checked() = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox49_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox49_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox49.KeyUp
        ' This box receives the transducer reflection from the cable dialog. Its helper limits
        ' match the dialog's strict -1 to 1 check.
        TextBox49.Text = KeyUpDownChangeTextData(TextBox49.Text, e.KeyCode, -0.99, 0.99, 0.01, 0.1)
    End Sub

    Private Sub TextBox49_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox49.MouseWheel
        TextBox49.Text = MouseWheelChangeTextData(TextBox49.Text, e.Delta, -0.99, 0.99)
    End Sub

    ''' <summary>
    ''' This reflection value recalculates under CheckBox29, together with TextBox51 and TextBox50.
    ''' </summary>
    Private Sub TextBox49_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox49.TextChanged
        If bStartUpFlg = False Then
            If CheckBox29.Checked() = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox50_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox50_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox50.KeyUp
        ' This box receives the amplifier reflection from the cable dialog and uses the same -0.99
        ' to 0.99 setup.
        TextBox50.Text = KeyUpDownChangeTextData(TextBox50.Text, e.KeyCode, -0.99, 0.99, 0.01, 0.1)
    End Sub

    Private Sub TextBox50_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox50.MouseWheel
        TextBox50.Text = MouseWheelChangeTextData(TextBox50.Text, e.Delta, -0.99, 0.99)
    End Sub

    ''' <summary>
    ''' This reflection value also recalculates under CheckBox29.
    ''' </summary>
    Private Sub TextBox50_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox50.TextChanged
        If bStartUpFlg = False Then
            If CheckBox29.Checked() = True Then
                CalcAndDisp()
            End If
        End If
    End Sub

    Private Sub TextBox52_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox52.KeyUp

        ' No range limit is applied to this box.
        If e.KeyCode = Keys.Up Then
            ' Val reads the leading number and gives 0 for text it cannot read, so "abc" becomes "
            ' 1" on Up. Str puts a leading space before non-negative results, for example Str(1 +
            ' Val("5")) is " 6". Val skips that space on the next step.
            TextBox52.Text = Str(1 + Val(TextBox52.Text))
        End If
        If e.KeyCode = Keys.PageUp Then
            ' PageUp and PageDown step by 10, against 1 for the arrow keys.
            TextBox52.Text = Str(10 + Val(TextBox52.Text))
        End If

        If e.KeyCode = Keys.Down Then
            TextBox52.Text = Str(-1 + Val(TextBox52.Text))
        End If
        If e.KeyCode = Keys.PageDown Then
            TextBox52.Text = Str(-10 + Val(TextBox52.Text))
        End If
    End Sub

    Private Sub TextBox26_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox26.MouseWheel
        ' A standard wheel notch reports a Delta of 120, so each notch adds or removes 1. There is
        ' no clamp, and no TextChanged handler for TextBox26 is defined here.
        TextBox26.Text = Str(Val(TextBox26.Text) + e.Delta / 120)
    End Sub

    Private Sub TextBox52_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox52.MouseWheel
        ' The wheel changes this box by 1 per notch, matching its arrow-key step.
        TextBox52.Text = Str(Val(TextBox52.Text) + e.Delta / 120)
    End Sub

    Private Sub TextBox52_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox52.TextChanged
        ' Unlike most boxes in this group, TextBox52 has no enabling checkbox. Every change
        ' outside startup recalculates.
        If (bStartUpFlg = True) Then
            Exit Sub
        End If

        CalcAndDisp()
    End Sub


    Private Sub CheckBox22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox22.CheckedChanged
        If (bStartUpFlg = True) Then
            Exit Sub
        End If
        ' CheckBox22 drives the check mark of ToolStripMenuItem37 one way only; nothing here
        ' writes back from the menu.
        If CheckBox22.Checked Then
            ToolStripMenuItem37.Checked = True
        Else
            ToolStripMenuItem37.Checked = False
        End If

        CalcAndDisp()
    End Sub

    Private Sub CheckBox23_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox23.CheckedChanged
        If (bStartUpFlg = True) Then
            Exit Sub
        End If

        ' CheckBox23 has no menu counterpart. A change outside startup just recalculates.
        CalcAndDisp()
    End Sub

    Private Sub CheckBox24_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox24.CheckedChanged
        If (bStartUpFlg = True) Then
            Exit Sub
        End If

        ' CheckBox24 behaves the same way: it only triggers a recalculation.
        CalcAndDisp()
    End Sub

    Private Sub TextBox53_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox53.KeyUp
        If e.KeyCode = Keys.Up Then
            ' Arrow keys step by 0.01 and page keys by 0.1. For example, 0.05 with PageDown gives
            ' -0.05, which the clamp below raises to "0.01".
            TextBox53.Text = Str(Val(TextBox53.Text) + 0.01)
        End If
        If e.KeyCode = Keys.Down Then
            TextBox53.Text = Str(Val(TextBox53.Text) - 0.01)
        End If
        If e.KeyCode = Keys.PageUp Then
            TextBox53.Text = Str(Val(TextBox53.Text) + 0.1)
        End If
        If e.KeyCode = Keys.PageDown Then
            TextBox53.Text = Str(Val(TextBox53.Text) - 0.1)
        End If
        ' Clamped after stepping, so the high limit stays within 0.01 to 99.99. A typed value is
        ' left as it is.
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down And e.KeyCode <> Keys.PageUp And e.KeyCode <> Keys.PageDown Then Exit Sub
        If Val(TextBox53.Text) < 0.01 Then
            TextBox53.Text = "0.01"
        End If
        If Val(TextBox53.Text) > 99.99 Then
            TextBox53.Text = "99.99"
        End If
    End Sub

    Private Sub TextBox53_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox53.MouseWheel
        ' Delta / 12000 gives 0.01 per wheel notch.
        TextBox53.Text = Val(TextBox53.Text) + e.Delta / 12000
        ' The clamp runs after the stepped value has already been written. TextChanged therefore
        ' fires first with the unclamped value and again with "0.01" or "99.99", and each firing
        ' recalculates while CheckBox25 is ticked.
        If Val(TextBox53.Text) < 0.01 Then
            TextBox53.Text = "0.01"
        End If
        If Val(TextBox53.Text) > 99.99 Then
            TextBox53.Text = "99.99"
        End If
    End Sub

    Private Sub TextBox53_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox53.TextChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' The high-limit box recalculates only while CheckBox25 is ticked.
        If CheckBox25.Checked() = False Then
            Exit Sub
        End If

        CalcAndDisp()

    End Sub

    Private Sub GroupBox5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox5.Enter

    End Sub

    Private Sub CheckBox25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox25.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If

        ' The filter menu item shows checked when either filter checkbox is on. The menu cannot
        ' show a state where only one of the two limits is active.
        If (CheckBox25.Checked() = True) Or (CheckBox26.Checked() = True) Then
            ToolStripMenuItem22.Checked = True
        Else
            ToolStripMenuItem22.Checked = False
        End If

        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' This box steps like TextBox53, but its clamp below runs after every key, not just the
    ''' stepping keys.
    ''' </summary>
    Private Sub TextBox54_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox54.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox54.Text = Str(Val(TextBox54.Text) + 0.01)
        End If
        If e.KeyCode = Keys.Down Then
            TextBox54.Text = Str(Val(TextBox54.Text) - 0.01)
        End If
        If e.KeyCode = Keys.PageUp Then
            TextBox54.Text = Str(Val(TextBox54.Text) + 0.1)
        End If
        If e.KeyCode = Keys.PageDown Then
            TextBox54.Text = Str(Val(TextBox54.Text) - 0.1)
        End If
        ' Because the clamp also runs after typed keys, entering "-5" becomes "0.00" on key
        ' release and "150" becomes "99.99". A lone "-" reads as 0 through Val and is left as
        ' typed.
        If Val(TextBox54.Text) < 0 Then
            TextBox54.Text = "0.00"
        End If
        If Val(TextBox54.Text) > 99.99 Then
            TextBox54.Text = "99.99"
        End If
    End Sub

    Private Sub TextBox54_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox54.MouseWheel
        ' One wheel notch of Delta 120 moves the value by 0.01. The value is written before
        ' clamping, so TextChanged can see an out-of-range value once.
        TextBox54.Text = Val(TextBox54.Text) + e.Delta / 12000
        If Val(TextBox54.Text) < 0 Then
            TextBox54.Text = "0.00"
        End If
        If Val(TextBox54.Text) > 99.99 Then
            TextBox54.Text = "99.99"
        End If
    End Sub

    Private Sub TextBox54_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox54.TextChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' The low-limit box recalculates only while CheckBox26 is ticked.
        If CheckBox26.Checked() = False Then
            Exit Sub
        End If
        CalcAndDisp()

    End Sub

    ''' <summary>
    ''' The range for this box is 0 to 9.99, with the same steps and the same clamp after every key
    ''' as TextBox54.
    ''' </summary>
    Private Sub TextBox55_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox55.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox55.Text = Str(Val(TextBox55.Text) + 0.01)
        End If
        If e.KeyCode = Keys.Down Then
            TextBox55.Text = Str(Val(TextBox55.Text) - 0.01)
        End If
        If e.KeyCode = Keys.PageUp Then
            TextBox55.Text = Str(Val(TextBox55.Text) + 0.1)
        End If
        If e.KeyCode = Keys.PageDown Then
            TextBox55.Text = Str(Val(TextBox55.Text) - 0.1)
        End If
        ' A low value is reset to "0", without the two decimals that TextBox54 shows.
        If Val(TextBox55.Text) < 0 Then
            TextBox55.Text = "0"
        End If
        If Val(TextBox55.Text) > 9.99 Then
            TextBox55.Text = "9.99"
        End If
    End Sub

    Private Sub TextBox55_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox55.MouseWheel
        ' The wheel moves this box by 0.01 per notch, clamped to 0 to 9.99 after the first write.
        TextBox55.Text = Val(TextBox55.Text) + e.Delta / 12000
        If Val(TextBox55.Text) < 0 Then
            TextBox55.Text = "0"
        End If
        If Val(TextBox55.Text) > 9.99 Then
            TextBox55.Text = "9.99"
        End If
    End Sub

    Private Sub TextBox55_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox55.TextChanged

        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' TextBox55 and RadioButton26 to RadioButton29 all recalculate only while CheckBox27 is
        ' ticked.
        If CheckBox27.Checked() = False Then
            Exit Sub
        End If

        CalcAndDisp()

    End Sub

    ''' <summary>
    ''' When radio buttons share a container, one selection change raises CheckedChanged on both the
    ''' button that was cleared and the one that was set. With CheckBox27 ticked, CalcAndDisp can
    ''' then run twice.
    ''' </summary>
    Private Sub RadioButton29_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton29.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If CheckBox27.Checked() = False Then
            Exit Sub
        End If

        CalcAndDisp()
    End Sub

    Private Sub RadioButton28_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton28.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If CheckBox27.Checked() = False Then
            Exit Sub
        End If

        CalcAndDisp()
    End Sub

    Private Sub RadioButton27_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton27.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If CheckBox27.Checked() = False Then
            Exit Sub
        End If

        CalcAndDisp()
    End Sub

    Private Sub RadioButton26_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton26.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If CheckBox27.Checked() = False Then
            Exit Sub
        End If

        CalcAndDisp()
    End Sub

    Private Sub CheckBox27_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox27.CheckedChanged
        If (bStartUpFlg = True) Then
            Exit Sub
        End If

        ' CheckBox27 itself recalculates on every change, whichever way it goes.
        CalcAndDisp()
    End Sub

    Private Sub CheckBox26_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox26.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If

        ' This applies the same either-or rule as CheckBox25_CheckedChanged, so the menu stays in
        ' step whichever of the two boxes changes.
        If CheckBox25.Checked() = True Or CheckBox26.Checked() = True Then
            ToolStripMenuItem22.Checked = True
        Else
            ToolStripMenuItem22.Checked = False
        End If

        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Asks for the low and high filter limits as "low : high", prefilled from TextBox54 and
    ''' TextBox53. It validates them, writes them back, asks whether to use the filter, and syncs
    ''' both checkboxes with the menu item.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        Dim strSbuf As String
        Dim strVal0 As String
        Dim strVal1 As String

        ' During startup the dialog is not shown at all.
        If bStartUpFlg = True Then Exit Sub

        strSbuf = TextBox54.Text & " : " & TextBox53.Text


        strVal0 = InputBox("Please input Band Width of Amplifire/Cable" & vbLf _
                           & " Low Limit: High Limit" & vbLf _
                           & "in CR constant" & vbLf _
                           & "value= 0.00...9.99" & vbLf _
                           & "50ohm1m==95pF" & vbLf _
                           & "0.159 = Base Frequency", _
                            "Amp Filter", strSbuf)

        'check 1
        If Len(strVal0) = 0 Then
            Exit Sub
        Else
            ' This is the same split as in the cable dialog. "0.02 : 0.5" gives strVal1 "0.02 "
            ' and strVal0 " 0.5", and a third part stays in strVal0 and fails IsNumeric.
            strVal1 = Mid(strVal0, 1, InStr(strVal0 & ":", ":") - 1)
            strVal0 = Mid(strVal0, InStr(strVal0 & ":", ":") + 1)
            'check 2
            If (IsNumeric(strVal1) = True) And (IsNumeric(strVal0) = True) Then
                ' Both limits must lie in 0 to 9.99, a narrower range than the 99.99 that
                ' TextBox53's own stepping allows.
                If (Val(strVal1) < 0) Or (Val(strVal0) < 0) Or (Val(strVal1) > 9.99) Or (Val(strVal0) > 9.99) Then
                    ' A refused value exits without writing the boxes or recalculating. In
                    ' contrast, the cable dialog still recalculates after a refusal.
                    MsgBox("value should be 0.00....9.99 !", MsgBoxStyle.Exclamation, "caution")
                    Exit Sub
                End If
                ' Low must be strictly below high.
                If Val(strVal1) >= Val(strVal0) Then
                    MsgBox("Low < High limit!! !", MsgBoxStyle.Exclamation, "caution")
                    Exit Sub
                End If

                TextBox54.Text = Trim(strVal1)
                TextBox53.Text = Trim(strVal0)
                ' The flag stops the CheckedChanged handlers of CheckBox25 and CheckBox26 from
                ' recomputing the menu check and recalculating while the three controls are set
                ' together below.
                bStartUpFlg = True
                ' The question is asked in both branches, and the answer decides all three
                ' controls at once. "Yes" ticks both limit checkboxes even if only one was on
                ' before, and "No" clears both.
                If (ToolStripMenuItem22.Checked = True) Then
                    CheckBox25.Checked = True
                    CheckBox26.Checked = True
                    If MsgBox("Use Filter?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.No Then
                        ToolStripMenuItem22.Checked = False
                        CheckBox25.Checked = False
                        CheckBox26.Checked = False
                    End If
                Else
                    CheckBox25.Checked = False
                    CheckBox26.Checked = False
                    If MsgBox("Use Filter?", MsgBoxStyle.YesNo, "select") = MsgBoxResult.Yes Then
                        CheckBox25.Checked = True
                        CheckBox26.Checked = True
                        ToolStripMenuItem22.Checked = True

                    End If


                End If
                ' The flag is released and a single recalculation covers the new limits and filter
                ' state.
                bStartUpFlg = False
                CalcAndDisp()
            End If 'check2
        End If
    End Sub

    Private Sub RadioButton24_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton24.CheckedChanged

    End Sub

    Private Sub RadioButton25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton25.CheckedChanged

    End Sub


    Private Sub CheckBox28_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox28.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' CheckBox28 drives the check mark of ToolStripMenuItem19.
        If CheckBox28.Checked() = True Then
            ToolStripMenuItem19.Checked = True
        Else
            ToolStripMenuItem19.Checked = False
        End If


        CalcAndDisp()
    End Sub

    Private Sub CheckBox29_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox29.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' CheckBox29 drives ToolStripMenuItem20 here. The cable dialog does the reverse, copying
        ' the menu check into CheckBox29 while the flag is up.
        If CheckBox29.Checked() = True Then
            ToolStripMenuItem20.Checked = True
        Else
            ToolStripMenuItem20.Checked = False
        End If


        CalcAndDisp()
    End Sub

    Private Sub CheckBox30_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox30.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' CheckBox30 recalculates on every change and also gates TextBox56 below.
        CalcAndDisp()
    End Sub

    Private Sub TextBox56_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox56.KeyUp
        ' The key helper receives 0 and 0.99 here, then 0.01 and 0.1. The wheel handler passes the
        ' same 0 to 0.99 pair.
        TextBox56.Text = KeyUpDownChangeTextData(TextBox56.Text, e.KeyCode, 0, 0.99, 0.01, 0.1)
    End Sub

    Private Sub TextBox56_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox56.MouseWheel
        TextBox56.Text = MouseWheelChangeTextData(TextBox56.Text, e.Delta, 0, 0.99)
    End Sub

    Private Sub TextBox56_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox56.TextChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        ' TextBox56 recalculates only while CheckBox30 is ticked.
        If CheckBox30.Checked() = True Then
            CalcAndDisp()
        End If
    End Sub


    Private Sub TextBox57_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox57.MouseWheel
        Dim dValue As Double
        ' Val gives 0 for unreadable text, so the wheel starts from 0 in that case.
        dValue = Val(TextBox57.Text)


        ' 0.01 per wheel notch, clamped to 0 to 0.99. The result is shown with two decimals.
        dValue += e.Delta / 12000
        If dValue < 0 Then
            dValue = 0
        End If
        If dValue > 0.99 Then
            ' The string ".99" is converted to Double on assignment, so the upper clamp lands on
            ' 0.99. For example, 0.5 plus one notch gives 0.51, shown as "0.51".
            dValue = ".99"
        End If
        TextBox57.Text = Format(dValue, "0.00")
    End Sub

    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        ' The flag is set to True before the "REC2K" open and is not reset by this handler.
        bLoaded2Kdata = True
        DataOpen("REC2K")
    End Sub

    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        ' The converting open does not touch bLoaded2Kdata.
        DataOpen("CnvREC2K")
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
    End Sub

    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        ' The mode is set before Show, so Form4's default instance already holds "Window" when it
        ' appears. Later clicks reuse that same default instance.
        My.Forms.Form4.mode = "Window"
        My.Forms.Form4.Show()

    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
    End Sub


    Private Sub PwRStandardSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PwRStandardSToolStripMenuItem.Click
        ' ExtFileLoaded is read after DataOpen returns. RadioButton6 is selected only when it is
        ' set and the button is not already checked.
        DataOpen("PULSER")

        If ExtFileLoaded And Not RadioButton6.Checked Then
            RadioButton6.Checked = True
        End If

    End Sub

    Private Sub AgilentAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgilentAToolStripMenuItem.Click
        ' This is the same follow-up as the "PULSER" open, using the "PULSERA" mode.
        DataOpen("PULSERA")

        If ExtFileLoaded And Not RadioButton6.Checked Then
            RadioButton6.Checked = True
        End If

    End Sub

    Private Sub CheckDataKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDataKToolStripMenuItem.Click
        ' CheckDataA is evaluated on each click, and its string result becomes the message text.
        MsgBox(CheckDataA, MsgBoxStyle.Information, "Check Data Result")
    End Sub


    Private Sub TextBox60_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox60.KeyUp
        ' The key helper receives 0.00001 and 200 here, then 0.001 and 0.1. TextBox61, TextBox62
        ' and TextBox63 use identical arguments.
        TextBox60.Text = KeyUpDownChangeTextData(TextBox60.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox60_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox60.MouseDoubleClick
        ' Only a left double-click opens the pick list, and any other button is ignored. ListBox3
        ' is placed 2 pixels left of the box and 10 pixels below it. For example, with
        ' GroupBox5.Left 400, TextBox60.Left 50 and a list 120 wide, the list's Left is 400 + 50 -
        ' 120 - 2 = 328.
        If e.Button = MouseButtons.Left Then
            ListBox3.Left = GroupBox5.Left + TextBox60.Left - ListBox3.Width - 2
            ListBox3.Top = TextBox60.Top + TextBox60.Height + 10
            ' TimerOflistbox3 is reset to 20, and Timer1 is started with a 1500 ms interval.
            ' CurrentItemforList3 records by name which of the four boxes the list was opened for.
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox60"
        End If
    End Sub

    Private Sub TextBox60_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox60.MouseWheel
        TextBox60.Text = MouseWheelChangeTextData(TextBox60.Text, e.Delta, 0.00001, 200)
    End Sub

    Private Sub TextBox60_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox60.TextChanged
        If bStartUpFlg = True Then Exit Sub

        ' TextBox60 to TextBox63 recalculate only while CheckBox31 is ticked.
        If CheckBox31.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox61_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox61.KeyUp
        TextBox61.Text = KeyUpDownChangeTextData(TextBox61.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox61_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox61.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            ' This places the list the same way as for TextBox60 and records "TextBox61" as the
            ' target.
            ListBox3.Left = GroupBox5.Left + TextBox61.Left - ListBox3.Width - 2
            ListBox3.Top = TextBox61.Top + TextBox61.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox61"

        End If
    End Sub

    Private Sub TextBox61_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox61.MouseWheel
        TextBox61.Text = MouseWheelChangeTextData(TextBox61.Text, e.Delta, 0.00001, 200)
    End Sub

    Private Sub TextBox61_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox61.TextChanged
        If bStartUpFlg = True Then Exit Sub

        ' This change, too, recalculates only while CheckBox31 is ticked.
        If CheckBox31.Checked = True Then
            CalcAndDisp()
        End If

    End Sub

    Private Sub TextBox62_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox62.KeyUp
        TextBox62.Text = KeyUpDownChangeTextData(TextBox62.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox62_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox62.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            ' Same placement and timer setup, with "TextBox62" as the target.
            ListBox3.Left = GroupBox5.Left + TextBox62.Left - ListBox3.Width - 2
            ListBox3.Top = TextBox62.Top + TextBox62.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox62"

        End If
    End Sub

    Private Sub TextBox62_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox62.MouseWheel
        TextBox62.Text = MouseWheelChangeTextData(TextBox62.Text, e.Delta, 0.00001, 200)
    End Sub

    Private Sub TextBox62_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox62.TextChanged
        If bStartUpFlg = True Then Exit Sub

        If CheckBox31.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub CheckBox31_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox31.CheckedChanged
        If bStartUpFlg = True Then Exit Sub

        ' Disabling the four boxes means they stop receiving key and wheel input, so their values
        ' cannot change while the feature is off. A recalculation follows either way.
        If CheckBox31.Checked() = True Then
            TextBox60.Enabled = True
            TextBox61.Enabled = True
            TextBox62.Enabled = True
            TextBox63.Enabled = True
        Else
            TextBox60.Enabled = False
            TextBox61.Enabled = False
            TextBox62.Enabled = False
            TextBox63.Enabled = False
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox42_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox42.TextChanged

    End Sub

    Private Sub TextBox63_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox63.KeyUp
        TextBox63.Text = KeyUpDownChangeTextData(TextBox63.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox63_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox63.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            ' Same placement and timer setup, with "TextBox63" as the target.
            ListBox3.Left = GroupBox5.Left + TextBox63.Left - ListBox3.Width - 2
            ListBox3.Top = TextBox63.Top + TextBox63.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox63"

        End If
    End Sub

    Private Sub TextBox63_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox63.MouseWheel
        TextBox63.Text = MouseWheelChangeTextData(TextBox63.Text, e.Delta, 0.00001, 200)
    End Sub

    Private Sub TextBox63_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox63.TextChanged
        If bStartUpFlg = True Then Exit Sub

        If CheckBox31.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox64_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox64.KeyUp
        ' This box uses a narrower range of 0.001 to 0.2, with steps 0.001 and 0.1. No TextChanged
        ' handler for TextBox64 appears here, so its edits do not trigger a recalculation from
        ' this code.
        TextBox64.Text = KeyUpDownChangeTextData(TextBox64.Text, e.KeyCode, 0.001, 0.2, 0.001, 0.1)
    End Sub


End Class
