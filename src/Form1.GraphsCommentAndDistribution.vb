' Runs Z-value sweeps, redraws graphs and handles the form's menus, buttons and text boxes.
' ZvsPeek and bestZ step the delay and/or couplant Z across two decades on a log scale. For each
' step they write the value into TextBox5 or TextBox8, rerun the Calc steps that follow the
' transmit side, and then restore the boxes. ZvsPeek stores each point with CalcPeeks for the
' Z-peek charts, while bestZ keeps the pair giving the largest absolute value in XAI. While a
' sweep runs bStartUpFlg is True, and most handlers here return early while it is set.
' CalcAndDispDistribution fills the shared DSTRBTN array with a binomial or normal curve and draws
' it in PictureBox11.
Imports PclFunction
Imports Office

Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sweeps one Z value, chosen by CheckBox10 (delay in TextBox5 when checked, couplant in
    ''' TextBox8 otherwise), then draws the peak results and puts the box back as it was.
    ''' </summary>
    Private Sub ZvsPeek()

        Dim s As String

        Dim dz As Double, z As Double, nPeeks As Integer

        Dim r1 As Double, r2 As Double

        ' The two guards stop the sweep when the chosen layer's radio button shows it is not in
        ' use. RadioButton9 blocks a delay sweep and an unchecked RadioButton7 blocks a couplant
        ' sweep.
        If CheckBox10.Checked And RadioButton9.Checked Then MsgBox("Please use Delay", , "caution") : Exit Sub
        If CheckBox10.Checked = False And RadioButton7.Checked = False Then MsgBox("Please use Couplant", , "caution") : Exit Sub
        Button7.BackColor = Color.Yellow
        Me.Cursor = Cursors.WaitCursor
        Dim r_Test2, zo2, offset1 As Double                          '2012.4
        Dim delay2, z2 As Double
        r_Test2 = Val(TextBox2.Text)
        zo2 = Val(TextBox5.Text)
        z2 = Val(TextBox8.Text)
        offset1 = Val(TextBox11.Text)
        ' With RadioButton8 checked, the couplant sweep is centred on the TextBox11 value instead
        ' of TextBox8.
        If RadioButton8.Checked Then z2 = offset1

        ' Handlers that test bStartUpFlg, as those in this file do, skip their recalculation while
        ' it is True, so writing the Z boxes in the loop does not start a CalcAndDisp from them.
        bStartUpFlg = True
        ' The box's text before the sweep is kept here and written back after the loop, so the
        ' sweep leaves the user's value unchanged.
        Dim dzCo As String
        If CheckBox10.Checked Then
            TextBox5.BackColor = Color.Yellow
            dzCo = TextBox5.Text
            sPeekType = "Z change of Delay"
        Else
            dzCo = TextBox8.Text
            TextBox8.BackColor = Color.Yellow
            sPeekType = "Z change o fCouplant "
        End If

        nPeeks = CInt(Val(TextBox15.Text))
        ' These four steps run once, before the loop. Only the steps inside the loop run again for
        ' each Z value.
        CalcSource()
        CalcZoCo()
        CalcIntPress()
        CalcOutputPress()
        For j As Integer = 1 To iCurveDotNumber - 1
            ' Set again at the start of every pass, so the flag is True whenever the loop body
            ' starts, whatever the previous pass's calls did to it.
            bStartUpFlg = True
            If CheckBox10.Checked Then
                ' The span from zo2/10 to zo2*10 is always two decades. The loop stops at
                ' iCurveDotNumber-1, so neither end of the span is reached.
                dz = (Math.Log(zo2 * 10, 10) - Math.Log(zo2 / 10, 10)) / iCurveDotNumber
                ' Worked example with iCurveDotNumber = 10 and zo2 = 1.5e6: dz = 2/10 = 0.2, and j
                ' = 1 gives 1.5e5 * 10^0.2 ≈ 2.4e05, while j = 9 gives 1.5e5 * 10^1.8 ≈ 9.5e06. If
                ' the box holds zero or a negative value the logs are not finite and z comes out
                ' NaN.
                z = (dz * j) + Math.Log(zo2 / 10, 10)
                z = Math.Pow(10, z)
                ' z is local, so it reaches the Calc steps below only through this text. The
                ' 0.0e00 format keeps two significant digits.
                TextBox5.Text = Format(z, "0.0e00")
                TextBox5.Refresh()
                Label19.Text = "Z=" & TextBox5.Text
                ' The start, stop and centre of the span are stored as text in shared fields, in
                ' the same format as the Z box. They are the same on every pass.
                sZstart = Format(zo2 / 10, "0.0e00")
                sZstop = Format(zo2 * 10, "0.0e00")
                sZmiddle = Format(zo2, "0.0e00")
            Else
                dz = (Math.Log(z2 * 10, 10) - Math.Log(z2 / 10, 10)) / iCurveDotNumber
                z = (dz * j) + Math.Log(z2 / 10, 10)
                z = Math.Pow(10, z)
                TextBox8.Text = Format(z, "0.0e00")
                Label19.Text = "Z=" & TextBox8.Text
                TextBox8.Refresh()
                sZstart = Format(z2 / 10, "0.0e00")
                sZstop = Format(z2 * 10, "0.0e00")
                sZmiddle = Format(z2, "0.0e00")
            End If

            ' This is the chain that runs per point. It must run in this order, from delay output
            ' through to amp input, before CalcPeeks reads the result for point j.
            CalcDelayOutput()
            CalcCouplantOutput()
            CalcCouplantInput()
            CalcDelayInput()
            CalcXtalInput()
            CalcXtalInternal()
            CalcAmpInput()
            ' Passing j stores the result for this point, so only points 1 to iCurveDotNumber-1
            ' get filled.
            CalcPeeks(j)

            ' When CheckBox15 is checked, the intermediate graphs are redrawn on every pass as
            ' well, which lengthens the sweep.
            If CheckBox15.Checked = True Then
                DispDelayOutput()
                DispCouplantOutput()
                DispDelayInput()
                DispXtalInput("")
                DispXtalInternal("")
                DispAmpInput()
            End If

        Next
        ' Drawing happens once, after every point has been calculated.
        DrawZPeek1()
        DrawZPeek2()


        ' The back colour goes back to white when the layer's radio button shows it in use, and to
        ' the control default otherwise. The same rule is used after bestZ.
        If CheckBox10.Checked Then
            If RadioButton9.Checked Then
                TextBox5.BackColor = Control.DefaultBackColor
            Else
                TextBox5.BackColor = Color.White
            End If
            TextBox5.Text = dzCo
        Else
            If RadioButton7.Checked Then
                TextBox8.BackColor = Color.White
            Else
                TextBox8.BackColor = Control.DefaultBackColor
            End If
            TextBox8.Text = dzCo
        End If

        Me.Cursor = Cursors.Default
        Button7.BackColor = Control.DefaultBackColor

        bStartUpFlg = False

    End Sub

    ''' <summary>
    ''' Nothing is drawn while Old_Max_XX and Old_Min_XX are both exactly zero. Otherwise each group
    ''' of graphs is drawn only when its data flag is set.
    ''' </summary>
    Private Sub DisplayGraphs()
        If Old_Max_XX = 0.0# And Old_Min_XX = 0.0# Then Exit Sub

        SetForeColors()

        If bXmitDataCalculated Then
            DispSource()
            DispZoCo()
            DispIntPress()
            DispOutputPress()
            DispDelayOutput()
        End If

        ' The couplant output graph is shown for either transmit data or available receive data.
        ' The two FFT graphs below are drawn whatever the flags say.
        If bXmitDataCalculated Or bRcvDataAvailable Then
            DispCouplantOutput()
        End If

        If bRcvDataCalculated Then
            DispDelayInput()
            DispXtalInput("")
            DispXtalInternal("")
            DispAmpInput()
        End If
        DispFFT1()
        DispFFT2()

    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        DisplayGraphs()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' A click is ignored while bStartUpFlg is True.
        If bStartUpFlg Then Exit Sub

        bestZ()

    End Sub
    ''' <summary>
    ''' Two-dimensional sweep of delay Z (outer loop, j) and couplant Z (inner loop, i). It asks the
    ''' user whether to keep the pair that gave the largest peak in XAI.
    ''' </summary>
    Private Sub bestZ()
        Dim s As String
        Dim z0 As Double, z2 As Double, gain As Double
        Dim dz0 As Double, dz2 As Double, nPeeks As Integer
        Dim imgA As Drawing.Image, iCount As Integer, dp As Double, dpMax As Double
        Dim dp1 As Double, dp2 As Double
        Dim r1 As Double, r2 As Double
        Dim sz0res As String = ""
        Dim sz2res As String = ""
        Dim z0Origin As String
        Dim z2Origin As String
        nPeeks = CInt(Val(TextBox15.Text))
        ' iCount is the number of XAI points scored: points per wave times the peak count from
        ' TextBox15. For example, 256 * 3 = 768.
        iCount = CInt(NoOfDataOfOneWave) * nPeeks
        Dim r_Test2, zo2, offset1 As Double                          '2012.4
        Dim delay2, z2a As Double
        r_Test2 = Val(TextBox2.Text)
        zo2 = Val(TextBox5.Text)
        z2a = Val(TextBox8.Text)
        offset1 = Val(TextBox11.Text)
        If CheckBox10.Checked And RadioButton9.Checked Then MsgBox("Please use Delay", , "caution") : Exit Sub
        If CheckBox10.Checked = False And RadioButton7.Checked = False Then MsgBox("Please use Couplant", , "caution") : Exit Sub
        Button7.BackColor = Color.Yellow
        Me.Cursor = Cursors.WaitCursor
        ' With RadioButton8 checked, the couplant span is centred on the TextBox11 value, as in
        ' ZvsPeek.
        If RadioButton8.Checked Then z2a = offset1



        bStartUpFlg = True
        sPeekType = "Best Z"
        TextBox5.BackColor = Color.Yellow
        TextBox8.BackColor = Color.Yellow
        ' The original texts are kept so that Cancel can put both boxes back.
        Dim zo_Origin As String = TextBox5.Text
        Dim z2_Origin As String = TextBox8.Text
        CalcSource()
        CalcZoCo()
        CalcIntPress()
        CalcOutputPress()
        ' Starting from zero, a pair is recorded only if some pass scores above zero. If every dp
        ' is 0, sz0res and sz2res stay empty, and OK then writes empty text into both boxes.
        dpMax = 0.0#
        ' This nested sweep runs the receive chain (iCurveDotNumber-1)^2 times. Both Z values
        ' cover one decade below to one decade above their start value.
        For j As Integer = 1 To iCurveDotNumber - 1
            For i As Integer = 1 To iCurveDotNumber - 1
                bStartUpFlg = True
                ' dz0 and dz2 are the same on every pass (2/iCurveDotNumber for positive centres).
                ' Only the step index changes.
                dz0 = (Math.Log(zo2 * 10, 10) - Math.Log(zo2 / 10, 10)) / iCurveDotNumber
                z0 = (dz0 * j) + Math.Log(zo2 / 10, 10)
                z0 = Math.Pow(10, z0)
                ' The Calc steps get the current pair only through these two box texts, so both
                ' must be written before the chain runs.
                TextBox5.Text = Format(z0, "0.0e00")
                TextBox5.Refresh()

                dz2 = (Math.Log(z2a * 10, 10) - Math.Log(z2a / 10, 10)) / iCurveDotNumber
                z2 = (dz2 * i) + Math.Log(z2a / 10, 10)
                z2 = Math.Pow(10, z2)
                TextBox8.Text = Format(z2, "0.0e00")
                TextBox8.Refresh()

                CalcDelayOutput()
                CalcCouplantOutput()
                CalcCouplantInput()
                CalcDelayInput()
                CalcXtalInput()
                CalcXtalInternal()
                CalcAmpInput()


                Functions1.calcMaxMin(XAI, iCount, dp1, dp2)
                ' Taking the larger absolute value scores the peak amplitude whatever its sign,
                ' and whichever of dp1 and dp2 holds the maximum.
                dp = Math.Max(Math.Abs(dp1), Math.Abs(dp2))

                ' The comparison is strict, so on a tie the first pair found is kept, with the
                ' lower j and then the lower i.
                If dpMax < dp Then
                    dpMax = dp
                    sz0res = TextBox5.Text
                    sz2res = TextBox8.Text
                End If


            Next
        Next

        Dim result As MsgBoxResult

        result = MsgBox("Result" & vbCr _
        & "Delay/Maching Z= " & sz0res & vbCr _
        & "Couplant      Z= " & sz2res & vbCr _
         & "<OK>:use above,<Cancel>:not change", MsgBoxStyle.OkCancel, "Select")

        ' The stored results are the formatted box texts, so OK puts back exactly what was shown
        ' at the best pass.
        If result = MsgBoxResult.Ok Then
            TextBox5.Text = sz0res
            TextBox8.Text = sz2res

        Else
            TextBox5.Text = zo_Origin
            TextBox8.Text = z2_Origin
        End If

        If RadioButton9.Checked Then
            TextBox5.BackColor = Control.DefaultBackColor
        Else
            TextBox5.BackColor = Color.White
        End If

        If RadioButton7.Checked Then
            TextBox8.BackColor = Color.White
        Else
            TextBox8.BackColor = Control.DefaultBackColor
        End If

        Me.Cursor = Cursors.Default
        Button7.BackColor = Control.DefaultBackColor

        bStartUpFlg = False

    End Sub


    Private Sub JapaneseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JapaneseToolStripMenuItem.Click
        ' Opens the Japanese help file from the application's directory through Explorer. The
        ' English handler below does the same with its own file.
        Shell("Explorer.exe " & My.Application.Info.DirectoryPath & "\TransmitReceiveHelpJ.mht", AppWinStyle.NormalFocus)
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        Shell("Explorer.exe " & My.Application.Info.DirectoryPath & "\TransmitReceiveHelpE.mht", AppWinStyle.NormalFocus)
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        ' In debug mode, a Yes/No prompt about saving the control script sets CheckBox18 before
        ' the status save. Outside debug mode, CheckBox18 keeps its current state.
        If isDebug Then
            If MsgBox("コントロール・スクリプトを保存しますか？", MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
                CheckBox18.Checked = True
            Else
                CheckBox18.Checked = False
            End If


        End If
        DataSave("STATUS")



    End Sub

    Private Sub ResolutionRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResolutionRToolStripMenuItem.Click
        Dim s As String
        Dim iden As String
        ' The prompt shows the current exponent. For example, 256 points per wave shows "8", and
        ' entering 8 stores 2^8 = 256.
        s = InputBox("Please input resolution for one wave 2^N", "Resolution", Format(Math.Log(NoOfDataOfOneWave) / Math.Log(2), "0"))
        ' Only values strictly between 2 and 12 are used, so whole entries give 8 to 2048 points
        ' per wave. A fractional entry such as 3.5 is raised as it stands.
        If Val(s) > 2 And Val(s) < 12 Then
            NoOfDataOfOneWave = 2 ^ Val(s)
        End If

    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click

    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        DataOpen("STATUS")
    End Sub


    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        DataSave("WAVEXX")
    End Sub

    Private Sub CouplantOutCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplantOutCToolStripMenuItem.Click
        DataSave("WAVECO")
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        DataSave("WAVEOP")

    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        DataSave("WAVEDO")
    End Sub

    Private Sub AMPInputAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AMPInputAToolStripMenuItem.Click
        DataSave("WAVEAI")
    End Sub

    Private Sub CheckBox16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        ' Checking CheckBox14 only resets iADDnum to 1 and does not redraw. Unchecking it
        ' recalculates. CalcAndDispDistribution also skips clearing PictureBox11 while this box is
        ' checked.
        If CheckBox14.Checked Then
            iADDnum = 1
        Else
            CalcAndDisp()
        End If

    End Sub

    Private Sub TextBox42_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox42.MouseClick


    End Sub

    Private Sub TextBox42_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox42.MouseDoubleClick

        ' The box is parked above the top edge. Button13's handler treats Top > 0 as shown, so "!"
        ' matches the hidden state.
        TextBox42.Top = -600
        TextBox42.Left = Me.Width - TextBox42.Width
        Button13.Text = "!"
        Me.Refresh()
        CalcAndDisp()
    End Sub

    Private Sub GraphPlacementGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphPlacementGToolStripMenuItem.Click
        Dim iCount As Integer
        Dim s As String
        s = InputBox("Please input Chart Arrange Type" & vbCr & "2X6 3X4 4X3 OUT ONLY? ", "Chart  Arrange", ChartAssMode)
        s = StrConv(s, VbStrConv.Uppercase)
        ' Replacing "*" with "X" lets "3*4" be accepted as "3X4". Anything outside the listed
        ' layouts, including an empty reply from Cancel, keeps ChartAssMode unchanged.
        s = Replace(s, "*", "X")
        s = StrConv(s, VbStrConv.Uppercase)
        If s = "2X6" Or s = "3X4" Or s = "4X3" Or s = "OUT ONLY" Or s = "OUT ONLY0" Or s = "OUT ONLY1" Or s = "OUT ONLY2" Then
            ChartAssMode = s
            FormSizePosAdjust(150.0!)

        Else
            MsgBox("Use last setting", , "Caution")
        End If
    End Sub

    Private Sub ShowCommentCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowCommentCToolStripMenuItem.Click
        ' Puts TextBox42 against the right edge, 10 pixels higher in debug mode, and enables the
        ' four buttons that move it.
        If isDebug Then
            TextBox42.Top = 190
            TextBox42.Left = Me.Width - TextBox42.Width
        Else
            TextBox42.Top = 200
            TextBox42.Left = Me.Width - TextBox42.Width
        End If

        Button11.Enabled = True
        Button12.Enabled = True
        Button14.Enabled = True
        Button15.Enabled = True
    End Sub

    Private Sub CheckBox17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox17.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Runs the text in TextBox43 as a control script.
        DoControlScript(TextBox43.Text)

    End Sub

    Private Sub ShowControlTextTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowControlTextTToolStripMenuItem.Click
        If isDebug Then
            TextBox43.Top = 55
            TextBox43.Left = 770
        Else
            TextBox43.Top = 55
            TextBox43.Left = 770
        End If
    End Sub


    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        DataOpen("SCRIPT")
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        DataSave("SCRIPT")

    End Sub

    Private Sub CheckBox19_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox19.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        ' TextBox63 can be edited only while CheckBox19 is unchecked.
        If CheckBox19.Checked = True Then
            TextBox63.Enabled = False
        Else
            TextBox63.Enabled = True
        End If

        CalcAndDisp()
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click

        Dim s As String
        Dim x As Integer, y As Integer
        Dim iP As Integer
        s = "Please Input  position as X:Y"
        ' The default shows the current position. Str adds a leading space to positive numbers,
        ' and Val ignores that space when parsing.
        s = InputBox(s, "Input", Str(TextBox42.Left) & ":" & Str(TextBox42.Top))
        iP = InStr(s, ":")
        ' At least one character must come before the colon. For "300:250", x = 300 and y = 250.
        ' Each coordinate is range-checked separately, so one can be applied while the other is
        ' ignored.
        If iP >= 2 Then
            x = Val(Mid(s, 1, InStr(s, ":") - 1))
            y = Val(Mid(s, InStr(s, ":") + 1))
            If x > 10 And x < Me.Width - 20 Then
                TextBox42.Left = x
            End If
            If y > 60 And y < Me.Height - 20 Then
                TextBox42.Top = y
            End If
        End If

    End Sub

    Private Sub RefrectionInBackingBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefrectionInBackingBToolStripMenuItem.Click
        Dim sZb As String
        ' The handler acts on the item's Checked state after the click. A rejected or cancelled
        ' value exits without recalculating and leaves that state as it is.
        If bStartUpFlg = True Then Exit Sub

        If RefrectionInBackingBToolStripMenuItem.Checked Then
            Dim s As String
            sZb = TextBox64.Text
            ' A cancelled prompt returns an empty string and leaves the setting as it was.
            s = InputBox("Please input Velocity Distribution of Backing" & vbLf _
                         & "value= 0.00...9.99", "Velocity Distribution of Backing", sZb)
            If s = "" Or Val(s) < 0.0# Or Val(s) > 9.99 Then
                Exit Sub
            End If
            TextBox64.Text = s
            CheckBox32.Checked = True

            CheckBox1.Checked = False   '+reverse spring back
            ' If CheckBox19 was checked, clearing it here runs its handler, since bStartUpFlg is
            ' False. That re-enables TextBox63 and calls CalcAndDisp before the call below.
            CheckBox19.Checked = False  '+reverse Higher speed
        Else
            CheckBox32.Checked = False
        End If

        CalcAndDisp()
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Dim s As String
        s = InputBox("Please input FFT range(2...7)", "FFT Range", Format(FFTrange, "0"))
        ' Values strictly between 1 and 12 are stored. The FFTs are recalculated and redrawn only
        ' when CheckBox4 is checked, but FFTrange changes either way.
        If Val(s) > 1 And Val(s) < 12 Then
            FFTrange = Val(s)
        End If
        If CheckBox4.Checked Then
            CalcFFT1()
            DispFFT1()
            CalcFFT2()
            DispFFT2()
        End If

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If bStartUpFlg Then Exit Sub
        ' Top > 0 is taken as shown. Hiding moves the box to -500 and disables the move buttons,
        ' while showing puts it back at Top 200.
        If TextBox42.Top > 0 Then
            Button13.Text = "!"
            TextBox42.Top = -500
            Button11.Enabled = False
            Button12.Enabled = False
            Button15.Enabled = False
            Button14.Enabled = False
        Else
            Button13.Text = "X"
            TextBox42.Top = 200
            Button11.Enabled = True
            Button12.Enabled = True
            Button15.Enabled = True
            Button14.Enabled = True
        End If
        Me.Refresh()
        DisplayGraphs()

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Moves right by 100 pixels. Within 120 pixels of the limit it snaps to the limit instead.
        ' For example, with Width 1000 and box width 200 the limit is 780: Left 600 becomes 700,
        ' and 700 becomes 780.
        If TextBox42.Left < Me.Width - TextBox42.Width - 20 Then
            If TextBox42.Left < Me.Width - TextBox42.Width - 120 Then
                TextBox42.Left += 100
            Else
                TextBox42.Left = Me.Width - TextBox42.Width - 20
            End If
        End If
        Me.Refresh()
        DisplayGraphs()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Moves left by 110 pixels, with a minimum of 4. For example, Left 150 becomes 40, and
        ' Left 100 becomes 4.
        If TextBox42.Left > 110 Then
            TextBox42.Left -= 110
        Else
            TextBox42.Left = 4
        End If
        Me.Refresh()
        DisplayGraphs()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Moves down by 100 pixels while Top is below the form height minus the box height minus
        ' 110. With Height 800 and box height 300, Top goes 200, 300, 400 and then stops.
        If TextBox42.Top < Me.Height - TextBox42.Height - 110 Then
            If TextBox42.Top < Me.Height - TextBox42.Height - 110 Then
                TextBox42.Top += 100
            Else
                TextBox42.Top = Me.Height - TextBox42.Height
            End If
        End If
        Me.Refresh()
        DisplayGraphs()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Moves up by 100 pixels, but never above Top 200. For example, 350 becomes 250, and both
        ' 250 and 300 become 200.
        If TextBox42.Top > 200 Then
            If TextBox42.Top - 200 > 100 Then
                TextBox42.Top -= 100
            Else
                TextBox42.Top = 200
            End If
        End If
        Me.Refresh()
        DisplayGraphs()
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        ' The FFT save runs only when at least one FFT has been calculated.
        If bFFT1Calced Or bFFT2Calced Then


            DataSave("FFTS")

        End If
    End Sub

    ''' <summary>
    ''' Only ratios strictly between 0 and 1 are stored. In debug mode, CalcAndDispDistribution
    ''' overwrites VolumeRatio from TextBox44.
    ''' </summary>
    Private Sub VolumeRatioVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim s As String
        s = InputBox("Please input Volume Ratio of Higher Speed Mateiral", "Volume Ratio", Format(VolumeRatio, "0.00"))
        If Val(s) > 0 And Val(s) < 1 Then
            VolumeRatio = Val(s)
        End If
    End Sub

    Private Sub TextBox44_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox44.KeyUp
        ' Up and Down step by 0.01, PageUp and PageDown by 0.1, and the result is clamped to 0.01
        ' to 0.99. Each write to Text fires TextChanged, so a clamped step can run CalcAndDisp
        ' twice.
        If e.KeyCode = Keys.Up Then
            TextBox44.Text = Str(Val(TextBox44.Text) + 0.01)
        End If
        If e.KeyCode = Keys.Down Then
            TextBox44.Text = Str(Val(TextBox44.Text) - 0.01)
        End If
        If e.KeyCode = Keys.PageUp Then
            TextBox44.Text = Str(Val(TextBox44.Text) + 0.1)
        End If
        If e.KeyCode = Keys.PageDown Then
            TextBox44.Text = Str(Val(TextBox44.Text) - 0.1)
        End If
        If Val(TextBox44.Text) < 0.01 Then TextBox44.Text = "0.01"
        If Val(TextBox44.Text) > 0.99 Then TextBox44.Text = " 0.99"
    End Sub


    Private Sub TextBox44_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox44.MouseWheel
        ' One wheel notch (Delta 120) changes the value by 0.01. The Double is written straight
        ' into Text.
        TextBox44.Text = Val(TextBox44.Text) + e.Delta / 12000
        If Val(TextBox44.Text) < 0.01 Then TextBox44.Text = "0.01"
        If Val(TextBox44.Text) > 0.99 Then TextBox44.Text = " 0.99"

    End Sub

    Private Sub TextBox44_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox44.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub TextBox45_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox45.KeyUp
        If e.KeyCode = Keys.Up Then
            TextBox45.Text = Str(Val(TextBox45.Text) + 1)
        End If
        If e.KeyCode = Keys.Down Then
            TextBox45.Text = Str(Val(TextBox45.Text) - 1)
        End If
        If e.KeyCode = Keys.PageUp Then
            TextBox45.Text = Str(Val(TextBox45.Text) + 10)
        End If
        If e.KeyCode = Keys.PageDown Then
            TextBox45.Text = Str(Val(TextBox45.Text) - 10)
        End If
        If Val(TextBox45.Text) < -99 Then TextBox45.Text = "-99"
        If Val(TextBox45.Text) > 99 Then TextBox45.Text = " 99"
    End Sub

    Private Sub TextBox45_ModifiedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox45.ModifiedChanged

    End Sub

    Private Sub TextBox45_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox45.MouseWheel
        ' One wheel notch changes the value by 1, clamped to -99 to 99, as with the keys above.
        TextBox45.Text = Val(TextBox45.Text) + e.Delta / 120
        If Val(TextBox45.Text) < -99 Then TextBox45.Text = "-99"
        If Val(TextBox45.Text) > 99 Then TextBox45.Text = " 99"
    End Sub

    Private Sub TextBox45_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox45.TextChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub RadioButton22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton22.CheckedChanged
        If bStartUpFlg = False Then
            ' This handler recalculates only when RadioButton22 becomes checked. The other radio
            ' handlers below recalculate on both checking and unchecking.
            If RadioButton22.Checked Then
                CalcAndDisp()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills DSTRBTN with one distribution, chosen by RadioButton20 (binomial) or RadioButton17
    ''' (normal), and draws it in PictureBox11. If neither is checked, only the clearing below
    ''' happens.
    ''' </summary>
    Public Sub CalcAndDispDistribution()
        Dim s As String
        Dim x As Double, max1 As Double, min1 As Double
        Dim dp As Double
        ' In debug mode VolumeRatio follows TextBox44.
        If isDebug Then VolumeRatio = 1.0# - Val(TextBox44.Text)
        Dim iCount As Integer
        ' iCount is the points per wave times the count in TextBox38.
        iCount = CInt(NoOfDataOfOneWave * Val(TextBox38.Text))
        ' The plot is cleared only when CheckBox14 is unchecked, with a different background
        ' colour in debug mode. When CheckBox14 is checked the new curve is drawn over the old
        ' one.
        If isDebug Then
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox11, Color.White)
            End If
        Else
            If CheckBox14.Checked = False Then
                DrawDataCLEAR(PictureBox11, Color.FromArgb(255, 250, 250))
            End If
        End If

        ' Entries 0 to 32766 are zeroed first, so points past the ones written read as zero.
        Array.Clear(DSTRBTN, 0, 32767)
        If RadioButton20.Checked Then
            For x1 As Integer = 0 To iCount - 1
                ' This maps the point index onto 0..128 trials.
                x = Math.Round(128 * x1 / iCount)
                ' Math.Round rounds halves to even, so with iCount = 256 the points x1 = 0 and 1
                ' both map to 0 trials, and x1 = 2 and 3 map to 1 and 2. Each trial count is
                ' shared by about two neighbouring points. Negative results are set to 0.
                dp = Functions1.BinomialDistribution(128, x, VolumeRatio)
                If dp < 0 Then dp = 0
                DSTRBTN(x1) = dp
            Next
            mdFFT.calcMaxMin(DSTRBTN, iCount - 1, max1, min1)
            s = "Binominal Distributopom"
            If max1 <> 0.0# Or min1 <> 0.0# Then
                ' The binomial curve is drawn with a fixed 0.2 scale. Both curves are skipped when
                ' max1 and min1 are both zero.
                Functions1.DrawData(PictureBox11, DSTRBTN, 0, iCount, iCount, cForeColor, 0.2, 0.0#, s, 0, LargeScalePitch, Color.LightGray)
            End If
        ElseIf RadioButton17.Checked Then
            ' This branch writes 2*iCount points, using iCount and iCount/4 as the first two
            ' arguments. max1, which scales the plot, is taken with iCount-1 as its length
            ' argument.
            For x1 As Integer = 0 To iCount * 2 - 1
                dp = Functions1.NormalDistribution(iCount, iCount / 4, x1)
                If dp < 0 Then dp = 0
                DSTRBTN(x1) = dp
            Next
            mdFFT.calcMaxMin(DSTRBTN, iCount - 1, max1, min1)
            s = "Standard Distributopom"
            If max1 <> 0.0# Or min1 <> 0.0# Then
                Functions1.DrawData(PictureBox11, DSTRBTN, 0, 2 * iCount, 2 * iCount, cForeColor, max1, 0.0#, s, 0, LargeScalePitch, Color.LightGray)
            End If


        End If


    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If bStartUpFlg = True Then Exit Sub
        CalcAndDispDistribution()
    End Sub

    Private Sub RadioButton20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton20.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub RadioButton17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton17.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()

    End Sub

    Private Sub RadioButton19_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton19.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub RadioButton21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton21.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub RadioButton18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton18.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()

    End Sub

    Private Sub CheckBox21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox21.CheckedChanged
        If bStartUpFlg = True Then Exit Sub
        CalcAndDisp()
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        DataOpen("RECEIVE")
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' The receive recalculation is skipped under the same condition that makes DisplayGraphs
        ' draw nothing.
        If Old_Max_XX = 0.0# And Old_Min_XX = 0.0# Then Exit Sub

        CalcAndDispReceive()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        RevCalcAndDispReceive()
    End Sub
End Class
