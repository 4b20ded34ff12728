Imports System.IO.Ports
Imports System.Math

Partial Public Class Form1
   Inherits Form


   ''' <summary>
   ''' Places the panels named in TextBox85 to TextBox96 into a two-column grid of h rows below
   ''' Button2, and moves every other panel above the form. An h outside 2..6 is clamped. One call
   ''' lays out the whole grid from the current form size and box texts.
   ''' </summary>
   Public Sub SetGraphArrange(ByVal w As Integer, ByVal h As Integer)
      ' While bStartUpFlg is True the whole body is skipped, so no panel's Top, Left or Height
      ' changes. A grid appears only from a call made once the flag is False, and nothing in this
      ' method repeats a call that was skipped.
      If Not bStartUpFlg Then
         Dim LocalY As Single, LocalSpace As Single
         ' h is held to 2..6 because only six row tops exist, LocalY to LocalY5. The lower bound
         ' also keeps the division below away from zero.
         If h < 2 Then h = 2
         ' h is passed ByVal, so the clamp changes only this call's copy and the caller's value
         ' stays as it was. For example, h = 9 is read as 6 and all six rows are consulted. h = 0
         ' or any negative value is read as 2, so the first two rows are always consulted.
         If h > 6 Then h = 6
         ' w always ends up as 2, so the grid has two columns whatever the caller passes.
         If w < 2 Then w = 2
         ' Like h, w is ByVal. The column positions below are fixed expressions, x = 2 and the
         ' half-width one, and are not computed from w.
         If w > 2 Then w = 2
         ' The grid top is 8 pixels below Button2's bottom edge, in form coordinates.
         LocalY = Button2.Top + Button2.Height + 8
         ' Row height is the space from LocalY down to the form's outer height, less 28 and 8,
         ' divided over h rows, with 2 taken off each row for the gap.
         LocalSpace = CSng((Me.Height - LocalY - 28 - 8) / h - 2)

         ' Example: Button2.Top 40 and Height 30 give LocalY 78. With Me.Height 600 and h 4,
         ' LocalSpace is (600 - 78 - 36) / 4 - 2 = 119.5. LocalSpace reaches zero or below once
         ' Me.Height is at most LocalY + 36 + 2 * h, which is 126 with LocalY 78 and h 6.
         Dim LocalY1 As Single, LocalY2 As Single, LocalY3 As Single, LocalY4 As Single, LocalY5 As Single
         ' Each row starts one row height plus 2 below the one above it.
         LocalY1 = LocalSpace + LocalY + 2
         ' Continuing the example, the row tops are 78, 199.5, 321, 442.5 and 564. LocalY + h *
         ' (LocalSpace + 2) works out to Me.Height - 36, so row h ends 2 pixels above that line.
         ' Here row 4 ends at 562 against 564, so the grid fills exactly the height it was given.
         LocalY2 = LocalSpace + LocalY1 + 2
         ' Top k equals LocalY + k * (LocalSpace + 2). The gap added here and the 2 subtracted in
         ' LocalSpace must stay equal; otherwise row h + 1 no longer starts at Me.Height - 36, and
         ' the grid overruns or falls short by h times the difference.
         LocalY3 = LocalSpace + LocalY2 + 2
         LocalY4 = LocalSpace + LocalY3 + 2
         ' All five lower tops are computed for any h. Tops past row h are read only inside the
         ' blocks guarded by h, so with h = 4, LocalY4 (564 in the example) and LocalY5 never
         ' place a panel.
         LocalY5 = LocalSpace + LocalY4 + 2

         ' Every panel is first moved to Top -500, so any panel that no active slot names stays
         ' out of view.
         PictureBox1.Top = -500 : PictureBox2.Top = -500 : PictureBox3.Top = -500 : PictureBox4.Top = -500 : PictureBox5.Top = -500 : PictureBox6.Top = -500 : PictureBox7.Top = -500 : PictureBox8.Top = -500 : PictureBox9.Top = -500 : PictureBox10.Top = -500 : PictureBox11.Top = -500 : PictureBox12.Top = -500

         ' Every panel gets the same height, whether or not a slot names it.
         PictureBox1.Height = CInt(LocalSpace) : PictureBox2.Height = CInt(LocalSpace) : PictureBox3.Height = CInt(LocalSpace) : PictureBox4.Height = CInt(LocalSpace) : PictureBox5.Height = CInt(LocalSpace) : PictureBox6.Height = CInt(LocalSpace)
         ' CInt rounds halves to even, so a LocalSpace of 119.5 gives height 120, while 118.5
         ' would give 118. Once this height passes 500, a panel left at Top -500 spans from -500
         ' down to a positive y, so its lower part shows inside the form. No panel's Width is set
         ' in this method.
         PictureBox7.Height = CInt(LocalSpace) : PictureBox8.Height = CInt(LocalSpace) : PictureBox9.Height = CInt(LocalSpace) : PictureBox10.Height = CInt(LocalSpace) : PictureBox11.Height = CInt(LocalSpace) : PictureBox12.Height = CInt(LocalSpace)

         ' Each settings box holds the panel number for one slot, and only the exact text "1" to
         ' "12" places a panel. Empty text, spaces, "01" or "13" match nothing and leave the slot
         ' empty. The left column always sits at x = 2. TextBox85 is the top-left slot at LocalY.
         If TextBox85.Text = "1" Then
            ' A named panel gets only its Left and Top changed and keeps its current Width.
            ' Whether it reaches into the right column therefore depends on a width this method
            ' never touches.
            PictureBox1.Left = 2 : PictureBox1.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "2" Then
            PictureBox2.Left = 2 : PictureBox2.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "3" Then
            PictureBox3.Left = 2 : PictureBox3.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "4" Then
            PictureBox4.Left = 2 : PictureBox4.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "5" Then
            PictureBox5.Left = 2 : PictureBox5.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "6" Then
            PictureBox6.Left = 2 : PictureBox6.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "7" Then
            PictureBox7.Left = 2 : PictureBox7.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "8" Then
            PictureBox8.Left = 2 : PictureBox8.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "9" Then
            PictureBox9.Left = 2 : PictureBox9.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "10" Then
            PictureBox10.Left = 2 : PictureBox10.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "11" Then
            PictureBox11.Left = 2 : PictureBox11.Top = CInt(LocalY)
         ElseIf TextBox85.Text = "12" Then
            PictureBox12.Left = 2 : PictureBox12.Top = CInt(LocalY)
         End If

         ' The blocks run in the order 85, 86, 88, 89, 87, 90, 92, 91, 94, 93, 96, 95, which is
         ' not grid order. If the same panel number is typed into two boxes, the block that runs
         ' later decides where that panel ends up, and the earlier slot stays empty.
         If TextBox86.Text = "1" Then
            ' CInt on the tops also rounds halves to even. The example tops 199.5 and 442.5 land
            ' at 200 and 442, while 120-pixel panels start at 78, 200 and 321, so the 2-pixel gap
            ' between rows can shrink to 1.
            PictureBox1.Left = 2 : PictureBox1.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "2" Then
            PictureBox2.Left = 2 : PictureBox2.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "3" Then
            PictureBox3.Left = 2 : PictureBox3.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "4" Then
            PictureBox4.Left = 2 : PictureBox4.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "5" Then
            PictureBox5.Left = 2 : PictureBox5.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "6" Then
            PictureBox6.Left = 2 : PictureBox6.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "7" Then
            PictureBox7.Left = 2 : PictureBox7.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "8" Then
            PictureBox8.Left = 2 : PictureBox8.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "9" Then
            PictureBox9.Left = 2 : PictureBox9.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "10" Then
            PictureBox10.Left = 2 : PictureBox10.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "11" Then
            PictureBox11.Left = 2 : PictureBox11.Top = CInt(LocalY1)
         ElseIf TextBox86.Text = "12" Then
            PictureBox12.Left = 2 : PictureBox12.Top = CInt(LocalY1)
         End If

         ' The right column's x is half of the form's width less 16, plus 2.
         If TextBox88.Text = "1" Then
            ' Example: Me.Width 800 gives (800 - 16) / 2 + 2 = 394. Me.Width 801 gives 394.5,
            ' which CInt rounds to the even 394. The value is recomputed in each branch from the
            ' current Me.Width, so every right-column slot shares it within one call.
            PictureBox1.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox1.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "2" Then
            PictureBox2.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox2.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "3" Then
            PictureBox3.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox3.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "4" Then
            PictureBox4.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox4.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "5" Then
            PictureBox5.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox5.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "6" Then
            PictureBox6.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox6.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "7" Then
            PictureBox7.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox7.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "8" Then
            PictureBox8.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox8.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "9" Then
            PictureBox9.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox9.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "10" Then
            PictureBox10.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox10.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "11" Then
            PictureBox11.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox11.Top = CInt(LocalY)
         ElseIf TextBox88.Text = "12" Then
            PictureBox12.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox12.Top = CInt(LocalY)
         End If

         ' Second row, right column.
         If TextBox89.Text = "1" Then
            ' An example of the later-wins rule: if TextBox85 and TextBox89 both hold "3", this
            ' block runs after the top-left one. PictureBox3 then ends in the right column of the
            ' second row, and the top-left slot stays empty.
            PictureBox1.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox1.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "2" Then
            PictureBox2.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox2.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "3" Then
            PictureBox3.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox3.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "4" Then
            PictureBox4.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox4.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "5" Then
            PictureBox5.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox5.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "6" Then
            PictureBox6.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox6.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "7" Then
            PictureBox7.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox7.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "8" Then
            PictureBox8.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox8.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "9" Then
            PictureBox9.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox9.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "10" Then
            PictureBox10.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox10.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "11" Then
            PictureBox11.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox11.Top = CInt(LocalY1)
         ElseIf TextBox89.Text = "12" Then
            PictureBox12.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox12.Top = CInt(LocalY1)
         End If

         ' Third row, with TextBox87 on the left and TextBox90 on the right.
         If h >= 3 Then
            ' When h is 2, this block and every later row block are skipped. A panel named only in
            ' TextBox87 or TextBox90 to TextBox96 then keeps Top -500 and stays out of view, even
            ' though its box holds a valid number.
            If TextBox87.Text = "1" Then
               PictureBox1.Left = 2 : PictureBox1.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "2" Then
               PictureBox2.Left = 2 : PictureBox2.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "3" Then
               PictureBox3.Left = 2 : PictureBox3.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "4" Then
               PictureBox4.Left = 2 : PictureBox4.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "5" Then
               PictureBox5.Left = 2 : PictureBox5.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "6" Then
               PictureBox6.Left = 2 : PictureBox6.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "7" Then
               PictureBox7.Left = 2 : PictureBox7.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "8" Then
               PictureBox8.Left = 2 : PictureBox8.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "9" Then
               PictureBox9.Left = 2 : PictureBox9.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "10" Then
               PictureBox10.Left = 2 : PictureBox10.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "11" Then
               PictureBox11.Left = 2 : PictureBox11.Top = CInt(LocalY2)
            ElseIf TextBox87.Text = "12" Then
               PictureBox12.Left = 2 : PictureBox12.Top = CInt(LocalY2)
            End If

            ' TextBox90 is read after TextBox87, so if both hold the same number, the panel lands
            ' on the right in this row and the left slot of row 3 stays empty.
            If TextBox90.Text = "1" Then
               PictureBox1.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox1.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "2" Then
               PictureBox2.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox2.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "3" Then
               PictureBox3.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox3.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "4" Then
               PictureBox4.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox4.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "5" Then
               PictureBox5.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox5.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "6" Then
               PictureBox6.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox6.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "7" Then
               PictureBox7.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox7.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "8" Then
               PictureBox8.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox8.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "9" Then
               PictureBox9.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox9.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "10" Then
               PictureBox10.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox10.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "11" Then
               PictureBox11.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox11.Top = CInt(LocalY2)
            ElseIf TextBox90.Text = "12" Then
               PictureBox12.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox12.Top = CInt(LocalY2)
            End If
         End If

         ' Fourth row, with TextBox92 on the left and TextBox91 on the right; these are used only
         ' when h is 4 or more.
         If h >= 4 Then
            ' Here the left box, TextBox92, carries the higher number of the pair, the reverse of
            ' row 3. The left block still runs first, so on a duplicate the right-column box
            ' TextBox91 wins.
            If TextBox92.Text = "1" Then
               PictureBox1.Left = 2 : PictureBox1.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "2" Then
               PictureBox2.Left = 2 : PictureBox2.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "3" Then
               PictureBox3.Left = 2 : PictureBox3.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "4" Then
               PictureBox4.Left = 2 : PictureBox4.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "5" Then
               PictureBox5.Left = 2 : PictureBox5.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "6" Then
               PictureBox6.Left = 2 : PictureBox6.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "7" Then
               PictureBox7.Left = 2 : PictureBox7.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "8" Then
               PictureBox8.Left = 2 : PictureBox8.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "9" Then
               PictureBox9.Left = 2 : PictureBox9.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "10" Then
               PictureBox10.Left = 2 : PictureBox10.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "11" Then
               PictureBox11.Left = 2 : PictureBox11.Top = CInt(LocalY3)
            ElseIf TextBox92.Text = "12" Then
               PictureBox12.Left = 2 : PictureBox12.Top = CInt(LocalY3)
            End If

            ' Each branch sets both Left and Top, so a panel moved here from a left-column slot
            ' never keeps its old x.
            If TextBox91.Text = "1" Then
               PictureBox1.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox1.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "2" Then
               PictureBox2.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox2.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "3" Then
               PictureBox3.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox3.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "4" Then
               PictureBox4.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox4.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "5" Then
               PictureBox5.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox5.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "6" Then
               PictureBox6.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox6.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "7" Then
               PictureBox7.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox7.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "8" Then
               PictureBox8.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox8.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "9" Then
               PictureBox9.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox9.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "10" Then
               PictureBox10.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox10.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "11" Then
               PictureBox11.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox11.Top = CInt(LocalY3)
            ElseIf TextBox91.Text = "12" Then
               PictureBox12.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox12.Top = CInt(LocalY3)
            End If
         End If

         ' Fifth row, with TextBox94 on the left and TextBox93 on the right; these are used only
         ' when h is 5 or more.
         If h >= 5 Then
            ' Rows 5 and 6 use LocalY4 and LocalY5, the last tops in the chain. With the example
            ' numbers and h = 6, LocalSpace is (600 - 78 - 36) / 6 - 2 = 79, and this row starts
            ' at 78 + 4 * 81 = 402.
            If TextBox94.Text = "1" Then
               PictureBox1.Left = 2 : PictureBox1.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "2" Then
               PictureBox2.Left = 2 : PictureBox2.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "3" Then
               PictureBox3.Left = 2 : PictureBox3.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "4" Then
               PictureBox4.Left = 2 : PictureBox4.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "5" Then
               PictureBox5.Left = 2 : PictureBox5.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "6" Then
               PictureBox6.Left = 2 : PictureBox6.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "7" Then
               PictureBox7.Left = 2 : PictureBox7.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "8" Then
               PictureBox8.Left = 2 : PictureBox8.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "9" Then
               PictureBox9.Left = 2 : PictureBox9.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "10" Then
               PictureBox10.Left = 2 : PictureBox10.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "11" Then
               PictureBox11.Left = 2 : PictureBox11.Top = CInt(LocalY4)
            ElseIf TextBox94.Text = "12" Then
               PictureBox12.Left = 2 : PictureBox12.Top = CInt(LocalY4)
            End If

            ' With the h = 6 example, panels placed in this row span 402 to 481, and the sixth row
            ' starts 2 pixels lower, at 483.
            If TextBox93.Text = "1" Then
               PictureBox1.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox1.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "2" Then
               PictureBox2.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox2.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "3" Then
               PictureBox3.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox3.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "4" Then
               PictureBox4.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox4.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "5" Then
               PictureBox5.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox5.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "6" Then
               PictureBox6.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox6.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "7" Then
               PictureBox7.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox7.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "8" Then
               PictureBox8.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox8.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "9" Then
               PictureBox9.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox9.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "10" Then
               PictureBox10.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox10.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "11" Then
               PictureBox11.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox11.Top = CInt(LocalY4)
            ElseIf TextBox93.Text = "12" Then
               PictureBox12.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox12.Top = CInt(LocalY4)
            End If
         End If

         ' Sixth row, with TextBox96 on the left and TextBox95 on the right.
         If h = 6 Then
            ' After the clamp, h cannot exceed 6, so h = 6 selects the same calls as h >= 6 would.
            ' In the h = 6 example this row starts at 483, and its 79-pixel panels end at 562, 2
            ' short of Me.Height - 36 = 564.
            If TextBox96.Text = "1" Then
               PictureBox1.Left = 2 : PictureBox1.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "2" Then
               PictureBox2.Left = 2 : PictureBox2.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "3" Then
               PictureBox3.Left = 2 : PictureBox3.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "4" Then
               PictureBox4.Left = 2 : PictureBox4.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "5" Then
               PictureBox5.Left = 2 : PictureBox5.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "6" Then
               PictureBox6.Left = 2 : PictureBox6.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "7" Then
               PictureBox7.Left = 2 : PictureBox7.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "8" Then
               PictureBox8.Left = 2 : PictureBox8.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "9" Then
               PictureBox9.Left = 2 : PictureBox9.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "10" Then
               PictureBox10.Left = 2 : PictureBox10.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "11" Then
               PictureBox11.Left = 2 : PictureBox11.Top = CInt(LocalY5)
            ElseIf TextBox96.Text = "12" Then
               PictureBox12.Left = 2 : PictureBox12.Top = CInt(LocalY5)
            End If

            ' TextBox95 is the last box read, so a panel it names wins over all eleven other
            ' slots. That panel always ends with the right-column x and Top CInt(LocalY5).
            If TextBox95.Text = "1" Then
               PictureBox1.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox1.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "2" Then
               PictureBox2.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox2.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "3" Then
               PictureBox3.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox3.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "4" Then
               PictureBox4.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox4.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "5" Then
               PictureBox5.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox5.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "6" Then
               PictureBox6.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox6.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "7" Then
               PictureBox7.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox7.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "8" Then
               PictureBox8.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox8.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "9" Then
               PictureBox9.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox9.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "10" Then
               PictureBox10.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox10.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "11" Then
               PictureBox11.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox11.Top = CInt(LocalY5)
            ElseIf TextBox95.Text = "12" Then
               PictureBox12.Left = CInt((Me.Width - 16) / 2 + 2) : PictureBox12.Top = CInt(LocalY5)
            End If
         End If
      End If
   End Sub

End Class
