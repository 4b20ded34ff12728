' Handles the controls that fill twelve numbered text boxes and choose a grid layout, and then
' redraws. Those boxes step with the mouse wheel through ChangeText. Preset buttons write the
' numbers 1 to 12 into all twelve at once, then call SetGraphArrange and DisplayGraphs. TextBox97
' feeds SetBackColor, and a menu item and CheckBox48 mirror one checked state that ends in
' CalcAndDisp. Every handler except TextBox97_MouseWheel returns at once while bStartUpFlg is
' True.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if components.Dispose throws; components are
        ' released only when disposing is True.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。

    Private Sub TextBox92_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox92.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        ' Every numbered box passes 1, 12 and 1 to ChangeText; its TextChanged handler does
        ' nothing past the startup check, so scrolling alone does not redraw.
        TextBox92.Text = ChangeText(TextBox92.Text, e.Delta, 1, 12, 1)
    End Sub
    Private Sub TextBox92_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox92.TextChanged
        If bStartUpFlg = True Then Exit Sub
    End Sub
    Private Sub TextBox91_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox91.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        TextBox91.Text = ChangeText(TextBox91.Text, e.Delta, 1, 12, 1)
    End Sub
    Private Sub TextBox91_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox91.TextChanged
        If bStartUpFlg = True Then Exit Sub
    End Sub


    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        If bStartUpFlg = True Then Exit Sub
        ' Only the grid changes here; the number boxes keep whatever values they already hold.
        Call SetGraphArrange(2, 5)
        Call DisplayGraphs()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        If bStartUpFlg = True Then Exit Sub
        ' Each assignment raises that box's TextChanged, which does nothing past the startup
        ' check, so only the DisplayGraphs call below redraws.
        TextBox85.Text = "1"
        TextBox86.Text = "2"
        TextBox87.Text = "3"
        TextBox92.Text = "4"
        TextBox94.Text = "5"
        ' Unlike Button27, 11 goes to TextBox96 and 6 to TextBox88; the other ten boxes get the
        ' same numbers in both presets.
        TextBox96.Text = "11"
        TextBox88.Text = "6"
        TextBox89.Text = "7"
        TextBox90.Text = "8"
        TextBox91.Text = "9"
        TextBox93.Text = "10"
        TextBox95.Text = "12"
        ' A 2 by 6 grid gives 12 panels, one for each of the twelve numbers set above.
        Call SetGraphArrange(2, 6)
        Call DisplayGraphs()

    End Sub

    Private Sub TextBox94_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox94.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        TextBox94.Text = ChangeText(TextBox94.Text, e.Delta, 1, 12, 1)
    End Sub

    Private Sub TextBox94_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox94.TextChanged
        If bStartUpFlg = True Then Exit Sub
    End Sub

    Private Sub TextBox93_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox93.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        TextBox93.Text = ChangeText(TextBox93.Text, e.Delta, 1, 12, 1)
    End Sub

    Private Sub TextBox93_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox93.TextChanged
        If bStartUpFlg = True Then Exit Sub
    End Sub

    Private Sub TextBox96_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox96.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        TextBox96.Text = ChangeText(TextBox96.Text, e.Delta, 1, 12, 1)
    End Sub

    Private Sub TextBox96_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox96.TextChanged
        If bStartUpFlg = True Then Exit Sub
    End Sub

    Private Sub TextBox95_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox95.MouseWheel
        If bStartUpFlg = True Then Exit Sub
        TextBox95.Text = ChangeText(TextBox95.Text, e.Delta, 1, 12, 1)
    End Sub

    Private Sub TextBox95_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox95.TextChanged
        If bStartUpFlg = True Then Exit Sub
    End Sub

    Private Sub TextBox97_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox97.MouseWheel
        ' This handler has no bStartUpFlg check and passes 0, 2 and 1 instead of 1, 12 and 1; a
        ' wheel change during startup still reaches TextBox97_TextChanged, which then returns
        ' without drawing.
        TextBox97.Text = ChangeText(TextBox97.Text, e.Delta, 0, 2, 1)

    End Sub

    Private Sub TextBox97_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox97.TextChanged
        If bStartUpFlg = True Then Exit Sub
        ' Val reads the leading number and gives 0 for empty or non-numeric text, so "" gives 0
        ' and "2x" gives 2; CInt then rounds, so "1.5" gives 2.
        Call SetBackColor(CInt(Val(TextBox97.Text)))
        Call DisplayGraphs()
    End Sub

    Private Sub ＨｅｌｐToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ＨｅｌｐToolStripMenuItem.Click

    End Sub

    Private Sub ListBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.SelectedIndexChanged

    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        If bStartUpFlg = True Then Exit Sub
        TextBox85.Text = "1"
        TextBox86.Text = "2"
        TextBox87.Text = "3"
        TextBox92.Text = "4"
        TextBox94.Text = "5"
        TextBox96.Text = "6"
        TextBox88.Text = "11"
        TextBox89.Text = "7"
        TextBox90.Text = "8"
        TextBox91.Text = "9"
        TextBox93.Text = "10"
        TextBox95.Text = "12"
        Call SetGraphArrange(2, 6)
        Call DisplayGraphs()
    End Sub

    Private Sub ToolStripMenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem46.Click
        If bStartUpFlg = True Then Exit Sub
        ' Flips the menu check and sets CheckBox48 to match; the change raises
        ' CheckBox48_CheckedChanged, so a menu click reaches CalcAndDisp through that handler.
        If ToolStripMenuItem46.Checked = True Then
            ToolStripMenuItem46.Checked = False
            CheckBox48.Checked = False
        Else
            ToolStripMenuItem46.Checked = True
            CheckBox48.Checked = True

        End If

    End Sub

    Private Sub CheckBox48_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox48.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        ' Copies the box state to the menu item so both always show the same value; when the
        ' change came from the menu click, the menu item already holds that value and is left as
        ' it is.
        If CheckBox48.Checked = True Then
            ToolStripMenuItem46.Checked = True
        Else
            ToolStripMenuItem46.Checked = False
        End If
        Call CalcAndDisp()
    End Sub
End Class
