Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a count from TextBox15, zeroes that many waves' worth of XX samples, then rebuilds the
    ''' source. Example: NoOfDataOfOneWave of 1000 with "3" in the box clears XX(0) through
    ''' XX(2999), so XX must hold at least that many elements. Blank or non-numeric text gives Val a
    ''' result of 0, so the loop bound becomes -1 and nothing is cleared, but CalcSource still runs.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim i, No As Integer

        ' Val keeps only the leading numeric part, so "3 waves" reads as 3. A fractional result
        ' stored in the Integer No is rounded, with halves going to the even neighbour, so "2.5"
        ' becomes 2.
        No = Val(TextBox15.Text)
        ' The samples are cleared before CalcSource rebuilds the source.
        For i = 0 To CInt(NoOfDataOfOneWave * No) - 1
            XX(i) = 0
        Next

        CalcSource()
    End Sub

    Private Sub TextBox14_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox14.KeyUp
        ' Every released key's code is passed on, and KeyUpDownChangeTextData decides from it
        ' whether the text changes. The 0.001 and 999.999 pair matches the wheel handler below, so
        ' both input paths share one range. Writing back text that differs raises TextChanged,
        ' which recomputes once start-up is over.
        TextBox14.Text = KeyUpDownChangeTextData(TextBox14.Text, e.KeyCode, 0.001, 999.999, 0.001, 1.0)
    End Sub

    Private Sub TextBox14_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseWheel
        ' This handler has no start-up guard of its own. The guard in TextChanged still blocks any
        ' recompute before the form is ready.
        TextBox14.Text = MouseWheelChangeTextData(TextBox14.Text, e.Delta, 0.001, 999.999)
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        ' During start-up, text assignments would raise this event before the form is ready, so no
        ' calculation runs until bStartUpFlg is cleared.
        If (bStartUpFlg) Then
            Exit Sub
        End If
        ' Typed text and text written by the key or wheel helpers all reach this same recompute.
        CalcAndDisp()
    End Sub

    Private Sub TextBox13_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox13.KeyUp
        ' TextBox13 uses the same 0.001 to 999.999 pair and trailing arguments as TextBox14.
        TextBox13.Text = KeyUpDownChangeTextData(TextBox13.Text, e.KeyCode, 0.001, 999.999, 0.001, 1.0)
    End Sub

    Private Sub TextBox13_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox13.MouseClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then

        ElseIf (e.Button = Windows.Forms.MouseButtons.Right) Then

        End If
    End Sub

    ''' <summary>
    ''' The wheel behaviour depends on RadioButton32. When it is checked, the value scales by two
    ''' per event. Otherwise the shared helper applies its own step and range.
    ''' </summary>
    Private Sub TextBox13_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox13.MouseWheel
        Dim E0 As Double

        ' Unlike TextBox14's wheel handler, this one returns early during start-up, so neither
        ' branch writes to the box then.
        If (bStartUpFlg) Then Exit Sub

        ' Val turns blank or non-numeric text into 0. Doubling or halving 0 keeps it at 0.
        E0 = Val(TextBox13.Text)

        If (RadioButton32.Checked = True) Then
            ' With RadioButton32 checked, each wheel notch doubles or halves the value.
            If (e.Delta > 0) Then
                ' Example: "0.250" with one notch up becomes 0.5, shown as "0.500", and one notch
                ' down brings it back to "0.250". A Delta of 0 or less always halves. This branch
                ' applies no bounds.
                E0 = E0 * 2
            Else
                E0 = E0 / 2
            End If
            ' The three-decimal text is what the next wheel event reads back, so rounding builds
            ' up across notches rather than coming from E0. Writing it raises TextChanged and
            ' therefore CalcAndDisp.
            TextBox13.Text = Format(E0, "0.000")
        Else
            ' In the other mode, the step and limits come from the shared helper, using the same
            ' 0.001 and 999.999 pair as the key handler.
            TextBox13.Text = MouseWheelChangeTextData(TextBox13.Text, e.Delta, 0.001, 999.999)
        End If
    End Sub


    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        ' The same recompute runs whether the text came from typing, from the key helper, or from
        ' the doubling branch above.
        CalcAndDisp()
    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize events fired while the form is being built are ignored. The layout is applied
        ' only after start-up.
        If (bStartUpFlg) Then
            Exit Sub
        End If

        ' The layout must run before DisplayGraphs so the graphs are drawn at the new picture box
        ' sizes. The TopPos argument is not read by FormSizePosAdjust.
        FormSizePosAdjust(150.0!)
        ' DisplayGraphs runs on every Resize after start-up, even when FormSizePosAdjust returned
        ' early because the window is not in the Normal state.
        DisplayGraphs()

    End Sub

    ''' <summary>
    ''' Places PictureBox1 to PictureBox12 according to the mode in ChartAssMode, measured from the
    ''' form's outer Width and Height rather than its client size. A value that matches none of the
    ''' listed modes falls through to the final six-row layout. In the Normal state, every branch
    ''' sets Left, Top, Width and Height on all twelve boxes, so no box keeps a stale size from an
    ''' earlier mode. The Single results are rounded when stored into the Integer position and size
    ''' properties.
    ''' </summary>
    Sub FormSizePosAdjust(ByVal TopPos As Single)
        Dim Height1, Height0 As Single

        ' A minimized or maximized window keeps its current chart layout.
        If (Me.WindowState <> FormWindowState.Normal) Then
            Exit Sub
        End If
        ' Every branch splits the client area below Button2 into equal rows. Height0 is the first
        ' row's top and Height1 is one row's height.
        If (ChartAssMode = "OUT ONLY" Or ChartAssMode = "OUT ONLY0") Then
            Height0 = Button2.Top + Button2.Height + 8
            ' The 28 and 8 come off the outer height before it is split, and each row then loses 2
            ' more. Example: Me.Height 800 with Button2 at Top 10 and Height 30 gives Height0 = 48
            ' and Height1 = (800 - 48 - 36) / 2 - 2 = 356.
            Height1 = (Me.Height - Height0 - 28 - 8) / 2 - 2
            PictureBox1.Left = 2
            PictureBox2.Left = 2
            PictureBox3.Left = 2
            PictureBox4.Left = 2
            PictureBox5.Left = 2
            ' The right column starts just past the left column's width.
            PictureBox6.Left = (Me.Width - 16) / 2 + 2
            PictureBox7.Left = PictureBox6.Left
            PictureBox8.Left = PictureBox6.Left
            PictureBox9.Left = PictureBox6.Left
            PictureBox10.Left = 2
            PictureBox11.Left = PictureBox6.Left
            PictureBox12.Left = PictureBox6.Left

            ' Example: Me.Width 1016 gives a column width of 1000 / 2 - 2 = 498. The left column
            ' spans 2 to 500 and the right column starts at 502, leaving a 2-pixel gap.
            PictureBox1.Width = (Me.Width - 16) / 2 - 2
            PictureBox2.Width = PictureBox1.Width
            PictureBox3.Width = PictureBox1.Width
            PictureBox4.Width = PictureBox1.Width
            PictureBox5.Width = PictureBox1.Width
            PictureBox6.Width = PictureBox1.Width
            PictureBox7.Width = PictureBox1.Width
            PictureBox8.Width = PictureBox1.Width
            PictureBox9.Width = PictureBox1.Width
            PictureBox10.Width = PictureBox1.Width
            PictureBox11.Width = PictureBox1.Width
            PictureBox12.Width = PictureBox1.Width

            ' Charts not shown in this mode are moved to a negative Top, which puts them above the
            ' client area. Only boxes 2 and 11 (first row) and 10 and 12 (second row) stay
            ' visible.
            PictureBox1.Top = -2 * Height1
            ' At a Top of -2 * Height1, a box of height Height1 ends at -Height1. With Height1 of
            ' 356, that places it between -712 and -356, wholly above the client area as long as
            ' Height1 is positive.
            PictureBox6.Top = PictureBox1.Top
            PictureBox3.Top = PictureBox1.Top
            PictureBox7.Top = PictureBox1.Top
            PictureBox4.Top = PictureBox1.Top
            PictureBox8.Top = PictureBox1.Top
            PictureBox5.Top = PictureBox1.Top
            PictureBox9.Top = PictureBox1.Top

            PictureBox2.Top = Height0
            PictureBox11.Top = Height0
            ' The second row starts one row height plus a 10-pixel gap below the first.
            PictureBox10.Top = Height1 + Height0 + 10
            PictureBox12.Top = PictureBox10.Top

            ' Hidden boxes are sized the same as the visible ones, so a later mode that brings
            ' them back finds them at a matching size even before the next layout pass.
            PictureBox1.Height = Height1
            PictureBox3.Height = Height1
            PictureBox2.Height = Height1
            PictureBox4.Height = Height1
            PictureBox5.Height = Height1
            PictureBox6.Height = Height1
            PictureBox7.Height = Height1
            PictureBox8.Height = Height1
            PictureBox9.Height = Height1
            PictureBox10.Height = Height1
            PictureBox11.Height = Height1
            PictureBox12.Height = Height1

        ElseIf (ChartAssMode = "OUT ONLY1") Then
            ' Height0 is a local Single that starts at 0, so adding to it gives the same value as
            ' the plain assignment in the OUT ONLY branch.
            Height0 = Height0 + Button2.Top + Button2.Height + 8
            Height1 = (Me.Height - Height0 - 28 - 8) / 2 - 2
            PictureBox1.Left = 2
            PictureBox2.Left = 2
            PictureBox3.Left = 2
            PictureBox4.Left = 2
            PictureBox5.Left = 2
            PictureBox6.Left = (Me.Width - 16) / 2 + 2
            PictureBox7.Left = PictureBox6.Left
            PictureBox8.Left = PictureBox6.Left
            PictureBox9.Left = PictureBox6.Left
            ' In this mode box 10 moves to the right column and box 11 to the left, the reverse of
            ' the OUT ONLY branch.
            PictureBox10.Left = PictureBox6.Left
            PictureBox11.Left = 2
            PictureBox12.Left = PictureBox6.Left

            PictureBox1.Width = (Me.Width - 16) / 2 - 2
            PictureBox2.Width = PictureBox1.Width
            PictureBox3.Width = PictureBox1.Width
            PictureBox4.Width = PictureBox1.Width
            PictureBox5.Width = PictureBox1.Width
            PictureBox6.Width = PictureBox1.Width
            PictureBox7.Width = PictureBox1.Width
            PictureBox8.Width = PictureBox1.Width
            PictureBox9.Width = PictureBox1.Width
            PictureBox10.Width = PictureBox1.Width
            PictureBox11.Width = PictureBox1.Width
            PictureBox12.Width = PictureBox1.Width

            ' Here the charts moved above the client area are all except 5 and 10 (first row) and
            ' 11 and 12 (second row).
            PictureBox1.Top = -2 * Height1
            PictureBox6.Top = PictureBox1.Top
            PictureBox2.Top = PictureBox1.Top
            PictureBox7.Top = PictureBox1.Top
            PictureBox3.Top = PictureBox1.Top
            PictureBox8.Top = PictureBox1.Top
            PictureBox4.Top = PictureBox1.Top
            PictureBox9.Top = PictureBox1.Top

            ' The first row shows box 5 on the left and box 10 on the right. The second row shows
            ' 11 on the left and 12 on the right.
            PictureBox5.Top = Height0
            PictureBox10.Top = Height0
            PictureBox11.Top = Height1 + Height0 + 10
            PictureBox12.Top = PictureBox11.Top

            PictureBox1.Height = Height1
            PictureBox3.Height = Height1
            PictureBox2.Height = Height1
            PictureBox4.Height = Height1
            PictureBox5.Height = Height1
            PictureBox6.Height = Height1
            PictureBox7.Height = Height1
            PictureBox8.Height = Height1
            PictureBox9.Height = Height1
            PictureBox10.Height = Height1
            PictureBox11.Height = Height1
            PictureBox12.Height = Height1
        ElseIf (ChartAssMode = "OUT ONLY2") Then
            Height0 = Height0 + Button2.Top + Button2.Height + 8
            Height1 = (Me.Height - Height0 - 28 - 8) / 2 - 2
            PictureBox1.Left = 2
            PictureBox2.Left = 2
            PictureBox3.Left = 2
            PictureBox4.Left = 2
            PictureBox5.Left = 2
            PictureBox6.Left = 2
            PictureBox7.Left = 2
            PictureBox8.Left = 2
            PictureBox9.Left = 2
            PictureBox10.Left = 2
            ' Every box from 1 to 10 shares the left column here. Only 11 and 12 use the right.
            PictureBox11.Left = (Me.Width - 16) / 2 + 2
            PictureBox12.Left = PictureBox11.Left

            PictureBox1.Width = (Me.Width - 16) / 2 - 2
            PictureBox2.Width = PictureBox1.Width
            PictureBox3.Width = PictureBox1.Width
            PictureBox4.Width = PictureBox1.Width
            PictureBox5.Width = PictureBox1.Width
            PictureBox6.Width = PictureBox1.Width
            PictureBox7.Width = PictureBox1.Width
            PictureBox8.Width = PictureBox1.Width
            PictureBox9.Width = PictureBox1.Width
            PictureBox10.Width = PictureBox1.Width
            PictureBox11.Width = PictureBox1.Width
            PictureBox12.Width = PictureBox1.Width

            ' Here only 7 and 11 (first row) and 10 and 12 (second row) stay on screen. 7 and 10
            ' are in the left column, 11 and 12 in the right.
            PictureBox1.Top = -2 * Height1
            PictureBox6.Top = PictureBox1.Top
            PictureBox2.Top = PictureBox1.Top
            PictureBox5.Top = PictureBox1.Top
            PictureBox3.Top = PictureBox1.Top
            PictureBox8.Top = PictureBox1.Top
            PictureBox4.Top = PictureBox1.Top
            PictureBox9.Top = PictureBox1.Top

            PictureBox7.Top = Height0
            PictureBox11.Top = Height0
            PictureBox10.Top = Height1 + Height0 + 10
            PictureBox12.Top = Height1 + Height0 + 10

            PictureBox1.Height = Height1
            PictureBox3.Height = Height1
            PictureBox2.Height = Height1
            PictureBox4.Height = Height1
            PictureBox5.Height = Height1
            PictureBox6.Height = Height1
            PictureBox7.Height = Height1
            PictureBox8.Height = Height1
            PictureBox9.Height = Height1
            PictureBox10.Height = Height1
            PictureBox11.Height = Height1
            PictureBox12.Height = Height1

        ElseIf (ChartAssMode = "4X3") Then
            Height0 = Height0 + Button2.Top + Button2.Height + 8
            ' This is a grid of four columns and three rows. Boxes 1-3, 4-6, 7-9 and 10-12 fill
            ' the columns top to bottom. Each row below the first adds 2 pixels of gap.
            Height1 = (Me.Height - Height0 - 28 - 8) / 3 - 2
            PictureBox1.Left = 2
            PictureBox2.Left = 2
            PictureBox3.Left = 2
            ' Column k, counted from 0, starts at (Me.Width - 16) * k / 4 + 2. Example: Me.Width
            ' 1016 gives left edges of 2, 252, 502 and 752.
            PictureBox4.Left = (Me.Width - 16) / 4 + 2
            PictureBox5.Left = PictureBox4.Left
            PictureBox6.Left = PictureBox4.Left
            PictureBox7.Left = (Me.Width - 16) * 2 / 4 + 2
            PictureBox8.Left = PictureBox7.Left
            PictureBox9.Left = PictureBox7.Left
            PictureBox10.Left = (Me.Width - 16) * 3 / 4 + 2
            PictureBox11.Left = PictureBox10.Left
            PictureBox12.Left = PictureBox10.Left

            ' Each column is a quarter of the usable width less 1. With Me.Width 1016 that is 249
            ' pixels, so column 0 ends at 251 and a 1-pixel gap remains before 252.
            PictureBox1.Width = (Me.Width - 16) / 4 - 1
            PictureBox2.Width = PictureBox1.Width
            PictureBox3.Width = PictureBox1.Width
            PictureBox4.Width = PictureBox1.Width
            PictureBox5.Width = PictureBox1.Width
            PictureBox6.Width = PictureBox1.Width
            PictureBox7.Width = PictureBox1.Width
            PictureBox8.Width = PictureBox1.Width
            PictureBox9.Width = PictureBox1.Width
            PictureBox10.Width = PictureBox1.Width
            PictureBox11.Width = PictureBox1.Width
            PictureBox12.Width = PictureBox1.Width

            ' Row tops step by Height1 + 2. With Me.Height 800 and Height0 48, Height1 = 716 / 3 -
            ' 2 ≈ 236.67, so after rounding the rows start near 48, 287 and 525.
            PictureBox1.Top = Height0
            PictureBox4.Top = Height0
            PictureBox7.Top = Height0
            PictureBox10.Top = Height0

            PictureBox2.Top = Height1 + Height0 + 2
            PictureBox5.Top = Height1 + Height0 + 2
            PictureBox8.Top = Height1 + Height0 + 2
            PictureBox11.Top = Height1 + Height0 + 2

            PictureBox3.Top = 2 * Height1 + Height0 + 4
            PictureBox6.Top = 2 * Height1 + Height0 + 4
            PictureBox9.Top = 2 * Height1 + Height0 + 4
            PictureBox12.Top = 2 * Height1 + Height0 + 4

            PictureBox1.Height = Height1
            PictureBox3.Height = Height1
            PictureBox2.Height = Height1
            PictureBox4.Height = Height1
            PictureBox5.Height = Height1
            PictureBox6.Height = Height1
            PictureBox7.Height = Height1
            PictureBox8.Height = Height1
            PictureBox9.Height = Height1
            PictureBox10.Height = Height1
            PictureBox11.Height = Height1
            PictureBox12.Height = Height1

        ElseIf (ChartAssMode = "3X4") Then
            Height0 = Height0 + Button2.Top + Button2.Height + 8
            ' This is a grid of three columns and four rows. Boxes 1-4, 5-8 and 9-12 fill the
            ' columns top to bottom.
            Height1 = (Me.Height - Height0 - 28 - 8) / 4 - 2
            PictureBox1.Left = 2
            PictureBox2.Left = 2
            PictureBox3.Left = 2
            PictureBox4.Left = 2
            ' Example: Me.Width 1016 gives column lefts of 2, 332.67 rounded to 333, and 663.33
            ' rounded to 663. Each box is about 332 wide, from the width formula below.
            PictureBox5.Left = (Me.Width - 24) / 3 + 2
            PictureBox6.Left = PictureBox5.Left
            PictureBox7.Left = PictureBox5.Left
            PictureBox8.Left = PictureBox5.Left
            PictureBox9.Left = (Me.Width - 24) * 2 / 3 + 2
            PictureBox10.Left = PictureBox9.Left
            PictureBox11.Left = PictureBox9.Left
            PictureBox12.Left = PictureBox9.Left

            PictureBox1.Width = (Me.Width - 16) / 3 - 1
            PictureBox2.Width = PictureBox1.Width
            PictureBox3.Width = PictureBox1.Width
            PictureBox4.Width = PictureBox1.Width
            PictureBox5.Width = PictureBox1.Width
            PictureBox6.Width = PictureBox1.Width
            PictureBox7.Width = PictureBox1.Width
            PictureBox8.Width = PictureBox1.Width
            PictureBox9.Width = PictureBox1.Width
            PictureBox10.Width = PictureBox1.Width
            PictureBox11.Width = PictureBox1.Width
            PictureBox12.Width = PictureBox1.Width

            PictureBox1.Top = Height0
            PictureBox5.Top = Height0
            PictureBox9.Top = Height0

            PictureBox2.Top = Height1 + Height0 + 2
            PictureBox6.Top = Height1 + Height0 + 2
            PictureBox10.Top = Height1 + Height0 + 2

            PictureBox3.Top = 2 * Height1 + Height0 + 4
            PictureBox7.Top = 2 * Height1 + Height0 + 4
            PictureBox11.Top = 2 * Height1 + Height0 + 4

            ' With Me.Height 800 and Height0 48, Height1 = 716 / 4 - 2 = 177, so the four row tops
            ' are 48, 227, 406 and 585.
            PictureBox4.Top = 3 * Height1 + Height0 + 6
            PictureBox8.Top = 3 * Height1 + Height0 + 6
            PictureBox12.Top = 3 * Height1 + Height0 + 6

            PictureBox1.Height = Height1
            PictureBox3.Height = Height1
            PictureBox2.Height = Height1
            PictureBox4.Height = Height1
            PictureBox5.Height = Height1
            PictureBox6.Height = Height1
            PictureBox7.Height = Height1
            PictureBox8.Height = Height1
            PictureBox9.Height = Height1
            PictureBox10.Height = Height1
            PictureBox11.Height = Height1
            PictureBox12.Height = Height1

        Else
            Height0 = Height0 + Button2.Top + Button2.Height + 8
            ' The default layout has six rows and two columns. The left column holds 1-5 then 11,
            ' and the right holds 6-10 then 12. Row k (from 0) has Top = k * Height1 + Height0 +
            ' 2k.
            Height1 = (Me.Height - Height0 - 28 - 8) / 6 - 2
            PictureBox1.Left = 2
            PictureBox2.Left = 2
            PictureBox3.Left = 2
            PictureBox4.Left = 2
            PictureBox5.Left = 2
            PictureBox6.Left = (Me.Width - 16) / 2 + 2
            PictureBox7.Left = PictureBox6.Left
            PictureBox8.Left = PictureBox6.Left
            PictureBox9.Left = PictureBox6.Left
            PictureBox10.Left = PictureBox6.Left
            PictureBox11.Left = 2
            PictureBox12.Left = PictureBox6.Left

            PictureBox1.Width = (Me.Width - 16) / 2 - 2
            PictureBox2.Width = PictureBox1.Width
            PictureBox3.Width = PictureBox1.Width
            PictureBox4.Width = PictureBox1.Width
            PictureBox5.Width = PictureBox1.Width
            PictureBox6.Width = PictureBox1.Width
            PictureBox7.Width = PictureBox1.Width
            PictureBox8.Width = PictureBox1.Width
            PictureBox9.Width = PictureBox1.Width
            PictureBox10.Width = PictureBox1.Width
            PictureBox11.Width = PictureBox1.Width
            PictureBox12.Width = PictureBox1.Width

            PictureBox1.Top = Height0
            PictureBox6.Top = PictureBox1.Top

            PictureBox2.Top = Height1 + Height0 + 2
            PictureBox7.Top = PictureBox2.Top

            PictureBox3.Top = 2 * Height1 + Height0 + 4
            PictureBox8.Top = PictureBox3.Top

            PictureBox4.Top = 3 * Height1 + Height0 + 6
            PictureBox9.Top = PictureBox4.Top

            PictureBox5.Top = 4 * Height1 + Height0 + 8
            PictureBox10.Top = PictureBox5.Top

            ' With Me.Height 800 and Height0 48, Height1 = 716 / 6 - 2 ≈ 117.33, so this sixth row
            ' starts near 645 and ends near 762.
            PictureBox11.Top = 5 * Height1 + Height0 + 10
            PictureBox12.Top = PictureBox11.Top

            PictureBox1.Height = Height1
            PictureBox3.Height = Height1
            PictureBox2.Height = Height1
            PictureBox4.Height = Height1
            PictureBox5.Height = Height1
            PictureBox6.Height = Height1
            PictureBox7.Height = Height1
            PictureBox8.Height = Height1
            PictureBox9.Height = Height1
            PictureBox10.Height = Height1
            PictureBox11.Height = Height1
            PictureBox12.Height = Height1
        End If

        ' This keeps TextBox42 at least 20 pixels inside the right edge after the form narrows.
        If (TextBox42.Left > Me.Width - TextBox42.Width - 20) Then
            ' The box is only ever moved left here. Widening the form again leaves it where it was
            ' placed.
            TextBox42.Left = Me.Width - TextBox42.Width - 20
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' During start-up this handler changes neither Enabled nor anything else, so the three
        ' boxes keep whatever state they had until the first toggle after start-up.
        If (bStartUpFlg) Then
            Exit Sub
        End If

        ' While CheckBox1 is checked, TextBox18 to TextBox20 cannot be edited. The recompute
        ' afterwards reflects the new state either way.
        If (CheckBox1.Checked = True) Then
            TextBox18.Enabled = False
            TextBox19.Enabled = False
            TextBox20.Enabled = False
        Else
            TextBox18.Enabled = True
            TextBox19.Enabled = True
            TextBox20.Enabled = True
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox16_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox16.KeyUp
        ' TextBox16 passes the narrower 0.01 to 100 pair, with 0.01 and 1.0 as the trailing
        ' arguments.
        TextBox16.Text = KeyUpDownChangeTextData(TextBox16.Text, e.KeyCode, 0.01, 100.0, 0.01, 1.0)
    End Sub

    Private Sub TextBox16_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox16.MouseWheel
        ' The same 0.01 and 100 pair as the key handler keeps wheel and key edits in one range.
        TextBox16.Text = MouseWheelChangeTextData(TextBox16.Text, e.Delta, 0.01, 100.0)
    End Sub

    Private Sub TextBox16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged
        If (bStartUpFlg) Then Exit Sub

        ' A change here is recomputed only when one of these radio buttons is selected. Otherwise
        ' the new value waits until some other control triggers CalcAndDisp.
        If (RadioButton1.Checked = True Or RadioButton10.Checked = True Or RadioButton11.Checked = True Or RadioButton12.Checked = True Or RadioButton13.Checked = True) Then

            CalcAndDisp()
        End If
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        ' The four frequency boxes, TextBox1, TextBox6, TextBox9 and TextBox12, all pass 0.1 and
        ' 19000, with 0.1 and 10.0 as the trailing arguments.
        TextBox1.Text = KeyUpDownChangeTextData(TextBox1.Text, e.KeyCode, 0.1, 19000, 0.1, 10.0)
    End Sub

    Private Sub TextBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseDoubleClick
        ' Only a left double-click opens the list; other buttons fall through with no effect.
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' The preset list opens beside TextBox2 rather than beside this box.
            ' CurrentItemforList3 records which box a chosen preset should go to.
            ListBox3.Left = GroupBox2.Left + TextBox2.Left + TextBox2.Width + 2
            ' GroupBox2.Left is added only to the horizontal position. The list lands 2 pixels
            ' right of TextBox2 and 10 pixels below its bottom edge, measured from that box's own
            ' Top.
            ListBox3.Top = TextBox2.Top + TextBox2.Height + 10
            ' TimerOflistbox3 and Timer1 are restarted on every open. The frequency boxes use a
            ' 500 ms interval, and the amplitude boxes use 1500 ms.
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 500
            ' All of these steps run on the UI thread, and Timer1 ticks are delivered through the
            ' same message loop. No tick can therefore arrive before CurrentItemforList3 is set,
            ' even though it is assigned last.
            CurrentItemforList3 = "TextBox1"
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        ' Key-helper results, typed edits and any other writes to TextBox1 all lead to this
        ' recompute once start-up is over.
        CalcAndDisp()
    End Sub

    Private Sub TextBox6_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyUp
        TextBox6.Text = KeyUpDownChangeTextData(TextBox6.Text, e.KeyCode, 0.1, 19000, 0.1, 10.0)
    End Sub

    Private Sub TextBox6_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox6.MouseDoubleClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' TextBox6 opens the list beside TextBox5, in the same way that TextBox1 uses
            ' TextBox2.
            ListBox3.Left = GroupBox2.Left + TextBox5.Left + TextBox5.Width + 2
            ListBox3.Top = TextBox5.Top + TextBox5.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 500
            CurrentItemforList3 = "TextBox6"
        End If
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        CalcAndDisp()

    End Sub

    Private Sub TextBox9_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox9.KeyUp
        TextBox9.Text = KeyUpDownChangeTextData(TextBox9.Text, e.KeyCode, 0.1, 19000, 0.1, 10.0)
    End Sub

    Private Sub TextBox9_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox9.MouseDoubleClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' TextBox9 anchors the list beside TextBox8, with the same 2-pixel and 10-pixel
            ' offsets.
            ListBox3.Left = GroupBox2.Left + TextBox8.Left + TextBox8.Width + 2
            ListBox3.Top = TextBox8.Top + TextBox8.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 500
            CurrentItemforList3 = "TextBox9"
        End If
    End Sub

    Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox12_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox12.KeyUp
        TextBox12.Text = KeyUpDownChangeTextData(TextBox12.Text, e.KeyCode, 0.1, 19000, 0.1, 10.0)
    End Sub

    Private Sub TextBox12_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseDoubleClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' TextBox12 anchors the list beside TextBox11, with the same offsets as the other
            ' frequency boxes.
            ListBox3.Left = GroupBox2.Left + TextBox11.Left + TextBox11.Width + 2
            ListBox3.Top = TextBox11.Top + TextBox11.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 500
            CurrentItemforList3 = "Textbox12"
        End If
    End Sub

    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyUp
        ' TextBox2 passes 0.00001 and 200, the same limits its wheel handler applies by hand, with
        ' 0.001 and 0.1 as the trailing arguments.
        TextBox2.Text = KeyUpDownChangeTextData(TextBox2.Text, e.KeyCode, 0.00001, 200, 0.001, 0.1)
    End Sub

    Private Sub TextBox2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox2.MouseDoubleClick
        ' Double-clicks during start-up are ignored so the preset list cannot open before the form
        ' is ready.
        If (bStartUpFlg) Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ListBox3.Left = GroupBox2.Left + TextBox2.Left + TextBox2.Width + 2
            ListBox3.Top = TextBox2.Top + TextBox2.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox2"
        End If
    End Sub

    Private Sub TextBox2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox2.MouseWheel

        ' The start-up guard keeps the wheel from writing to the box, and so from raising
        ' TextChanged, before the form is ready.
        If (bStartUpFlg) Then Exit Sub

        ' One standard wheel notch (Delta 120) changes the value by 0.1.
        TextBox2.Text = Val(TextBox2.Text) + e.Delta / 1200

        ' Each Text assignment raises TextChanged, so a notch that overshoots runs CalcAndDisp
        ' once with the out-of-range value and again after clamping. Example: "0.05" with one
        ' notch down becomes -0.05 and then "0.00001".
        If (Val(TextBox2.Text) < 0.00001) Then
            TextBox2.Text = "0.00001"
        End If
        If (Val(TextBox2.Text) > 200) Then
            ' Example: "199.95" plus one notch gives 200.05, which is replaced with "200".
            TextBox2.Text = "200"
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox5_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyUp
        ' TextBox5 allows values up to 500, above TextBox2's 200, with the same lower limit and
        ' trailing arguments.
        TextBox5.Text = KeyUpDownChangeTextData(TextBox5.Text, e.KeyCode, 0.00001, 500, 0.001, 0.1)
    End Sub

    Private Sub TextBox5_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox5.MouseDoubleClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' This works like TextBox2's double-click, but the list is anchored beside TextBox5
            ' and the target is recorded as TextBox5.
            ListBox3.Left = GroupBox2.Left + TextBox5.Left + TextBox5.Width + 2
            ListBox3.Top = TextBox5.Top + TextBox5.Height + 10
            TimerOflistbox3 = 20
            ListBox3.Show()
            Timer1.Enabled = True
            Timer1.Interval = 1500
            CurrentItemforList3 = "TextBox5"
        End If
    End Sub

    Private Sub TextBox5_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox5.MouseWheel
        ' One wheel notch (Delta 120) changes the value by 0.1. The result is then held between
        ' 0.00001 and 500.
        TextBox5.Text = Val(TextBox5.Text) + e.Delta / 1200
        ' Example: "499.95" with one notch up gives 500.05, which is then replaced with "500".
        ' Each step raises TextChanged on its own.
        If (Val(TextBox5.Text) < 0.00001) Then
            TextBox5.Text = "0.00001"
        End If
        If (Val(TextBox5.Text) > 500) Then
            TextBox5.Text = "500"
        End If
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If (bStartUpFlg) Then
            Exit Sub
        End If
        ' Typed edits, key-helper results and clamped wheel values for TextBox5 all reach this
        ' recompute.
        CalcAndDisp()
    End Sub


End Class
