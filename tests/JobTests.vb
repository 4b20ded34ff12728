' One short test per job, each through Form1 as the program builds it, with every box answered.
Public Class JobTests
    ''' <summary>Runs body on a shown Form1 in a scratch folder, answering its boxes; returns what they showed.</summary>
    Private Shared Function Run(ByVal answers As IEnumerable(Of String), ByVal body As Action(Of Form1)) As List(Of String)
        ' The scratch folder is set up before anything else, including the process count below.
        Scratch()
        ' Form1_Load asks whether to go on while another process of this name runs (another test run); it goes on.
        If Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess().ProcessName).Length > 1 Then answers = {"OK"}.Concat(answers)
        ' Every box shown while the body runs, closing included, is answered from the list and
        ' returned.
        Return Answering(answers, Sub()
                                      Dim f As Form1 = ShownForm1()
                                      Try
                                          body(f)
                                      Finally
                                          ' Finally closes the form even when an assertion fails,
                                          ' and any boxes shown while closing are still counted.
                                          f.Close()
                                      End Try
                                  End Sub)
    End Function

    ''' <summary>The panel's pixels on screen, counted by colour.</summary>
    Private Shared Function Ink(ByVal pic As PictureBox) As Dictionary(Of Color, Integer)
        Dim counts As New Dictionary(Of Color, Integer)
        Using bmp As Bitmap = Panel(pic)
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    ' Color equality also compares named-colour state, so each pixel is rebuilt
                    ' from its ARGB value. That way, equal colours share one key.
                    Dim c As Color = Color.FromArgb(bmp.GetPixel(x, y).ToArgb())
                    ' A colour seen for the first time starts at 0 before it is incremented.
                    counts(c) = If(counts.ContainsKey(c), counts(c), 0) + 1
                Next
            Next
        End Using
        Return counts
    End Function

    Private Shared Function Background(ByVal pic As PictureBox) As Color
        ' The most frequent colour is taken as the background.
        Return Ink(pic).OrderByDescending(Function(kv) kv.Value).First().Key
    End Function

    ''' <summary>Pixels drawn over the panel's background.</summary>
    Private Shared Function Inked(ByVal pic As PictureBox) As Integer
        Dim counts As Dictionary(Of Color, Integer) = Ink(pic)
        ' The total minus the largest count is every pixel not of the most common colour. For
        ' example, 9700 background pixels and 300 others give 300.
        Return counts.Values.Sum() - counts.Values.Max()
    End Function

    Private Shared Function Peak(ByVal x As Double()) As Double
        ' This gives the largest absolute value; an empty array throws.
        Return x.Max(Function(v) Math.Abs(v))
    End Function

    ''' <summary>Rows of the panel holding pixels of the colour: the height of a trace drawn in it.</summary>
    Private Shared Function TraceHeight(ByVal pic As PictureBox, ByVal cl As Color) As Integer
        Using bmp As Bitmap = Panel(pic)
            ' Rows are compared by ARGB, and Any stops at the first matching pixel in each row.
            ' The count is how many rows the trace reaches.
            Return Enumerable.Range(0, bmp.Height).Count(Function(y) Enumerable.Range(0, bmp.Width).Any(Function(x) bmp.GetPixel(x, y).ToArgb() = cl.ToArgb()))
        End Using
    End Function

    Private Shared Function LeftClick() As MouseEventArgs
        ' Left button, 2 clicks at (5,5) and no wheel delta, which suits the double-click handlers
        ' it is passed to.
        Return New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)
    End Function

    ' Job 4: CheckBox4, ListBox1/ListBox2, CheckBox9, the window menu and the FFT range menu (Free).
    <Fact>
    Public Sub FftBoxesAndMenusDrawTheSpectraInGraphs11And12()
        ' The two answers go, in order, to the window-type menu and to the FFT range menu.
        Run({"Hamming", "5"}, Sub(f)
                                  f.Button2.PerformClick()
                                  f.CheckBox4.Checked = True
                                  Assert.True(CBool(Field(f, "bFFT1Calced")) And CBool(Field(f, "bFFT2Calced")))
                                  ' More than 200 pixels off the background counts as a drawn
                                  ' spectrum.
                                  Assert.True(Inked(f.PictureBox11) > 200 And Inked(f.PictureBox12) > 200)
                                  Dim source As Double() = Arr(f, "FFT1sp")
                                  f.CheckBox4.Checked = False : f.CheckBox4.Checked = True
                                  ' Turning CheckBox4 off and on again recomputes the same
                                  ' spectrum, compared element by element.
                                  Assert.Equal(source, Arr(f, "FFT1sp"))
                                  f.ListBox1.SelectedIndex = 9
                                  ' A different ListBox1 choice must change the spectrum's
                                  ' maximum.
                                  Assert.NotEqual(source.Max(), Arr(f, "FFT1sp").Max())
                                  Dim amp As Double() = Arr(f, "FFT2sp")
                                  f.ListBox2.SelectedIndex = 3
                                  Assert.NotEqual(amp.Max(), Arr(f, "FFT2sp").Max())
                                  f.CheckBox9.Checked = True
                                  ' n is half of FFTN, the one-sided part of the spectrum.
                                  Dim n As Integer = CInt(Field(f, "FFTN")) \ 2
                                  ' With CheckBox9 on, the first half of FFT2sp peaks at 3.0, to 6
                                  ' places.
                                  Assert.Equal(3.0, Arr(f, "FFT2sp").Take(n).Max(), 6)
                                  Dim plain As Double() = Arr(f, "FFT2sp")
                                  f.HammingHanningHToolStripMenuItem.PerformClick()
                                  Assert.Equal("Hamming", Field(f, "FFTwinType"))
                                  ' After the Hamming window is chosen, the first half of the
                                  ' spectrum must differ from the one computed before.
                                  Assert.False(plain.Take(n).SequenceEqual(Arr(f, "FFT2sp").Take(n)))
                                  CallPrivate(f, "ToolStripMenuItem15_Click", f.ToolStripMenuItem15, EventArgs.Empty)
                                  ' The FFT range handler stored the answer 5.
                                  Assert.Equal(5, Field(f, "FFTrange"))
                              End Sub)
    End Sub

    ' Job 5: double-click a V/Z box, pick from ListBox3; layer modes; attenuation.
    <Fact>
    Public Sub MaterialPickedFromTheListFillsTheBoxesAndRecalculates()
        Run({}, Sub(f)
                    f.Button2.PerformClick()
                    Dim before As Double() = Arr(f, "XAI")
                    ' A double-click on TextBox12 brings up the material list.
                    CallPrivate(f, "TextBox12_MouseDoubleClick", f.TextBox12, LeftClick())
                    Assert.True(f.ListBox3.Visible)
                    ' The item text must match the list entry exactly, spaces included.
                    f.ListBox3.SelectedItem = "AL      : 6420m/S 17.3MRayls"
                    ' A single click fills the velocity into TextBox12 and the impedance into
                    ' TextBox11.
                    CallPrivate(f, "ListBox3_MouseClick1", f.ListBox3, LeftClick())
                    Assert.Equal("6420", f.TextBox12.Text)
                    Assert.Equal("17.3", f.TextBox11.Text)
                    ' A double-click hides the list, and XAI has changed since the pick.
                    CallPrivate(f, "ListBox3_MouseDoubleClick1", f.ListBox3, LeftClick())
                    Assert.False(f.ListBox3.Visible)
                    Assert.False(before.SequenceEqual(Arr(f, "XAI")), "pick")
                    ' The three layer modes each enable a different set of boxes.
                    f.RadioButton9.Checked = True
                    Assert.False(f.TextBox8.Enabled Or f.TextBox5.Enabled, "mode 9")
                    f.RadioButton8.Checked = True
                    Assert.True(f.TextBox5.Enabled And Not f.TextBox8.Enabled)
                    f.RadioButton7.Checked = True
                    Assert.True(f.TextBox8.Enabled)
                    ' XAI is captured again so each later change is judged against the state just
                    ' before it.
                    before = Arr(f, "XAI")
                    f.CheckBox7.Checked = True
                    Assert.True(f.TextBox29.Enabled)
                    Assert.False(before.SequenceEqual(Arr(f, "XAI")), "second delay layer")
                    before = Arr(f, "XAI")
                    f.CheckBox13.Checked = Not f.CheckBox13.Checked
                    ' TextBox10 is enabled exactly when CheckBox13 is checked.
                    Assert.Equal(f.CheckBox13.Checked, f.TextBox10.Enabled)
                    Assert.False(before.SequenceEqual(Arr(f, "XAI")), "attenuation")
                End Sub)
    End Sub

    ' Job 6: with Auto Gain off, a gain box scales its graph.
    <Fact>
    Public Sub GainBoxScalesItsGraphOnceAutoGainIsOff()
        ' "Yes" answers the Relative/Absolute question checked at the end.
        Dim shown As List(Of String) = Run({"Yes"}, Sub(f)
                                                         f.Button2.PerformClick()
                                                         f.CheckBox2.Checked = False
                                                         Assert.True(f.TextBox22.Enabled)
                                                         ' Turning Auto Gain off enables the gain box, which
                                                         ' starts at "1".
                                                         Assert.Equal("1", f.TextBox22.Text)
                                                         Dim full As Integer = TraceHeight(f.PictureBox5, Color.Black)
                                                         f.TextBox22.Text = "0.5"
                                                         Dim half As Integer = TraceHeight(f.PictureBox5, Color.Black)
                                                         ' At gain 0.5 the trace's height must fall between a
                                                         ' third and three quarters of full, e.g. 40 to 90
                                                         ' rows for a full height of 120.
                                                         Assert.InRange(half, full \ 3, full * 3 \ 4)
                                                         f.CheckBox2.Checked = True
                                                         Assert.False(f.TextBox22.Enabled)
                                                         ' With Auto Gain on again, the trace returns to
                                                         ' within 3 rows of its full height.
                                                         Assert.InRange(TraceHeight(f.PictureBox5, Color.Black), full - 3, full + 3)
                                                     End Sub)
        Assert.Contains(shown, Function(s) s.Contains("Relatve(Y) or Absolute(N)"))
    End Sub

    ' Job 8: Button16 and RadioButton17-21 sit in GroupBox3, which the FreeLicense disables.
    <Fact>
    Public Sub DistributionButtonDrawsTheCurveInGraph11()
        Run({}, Sub(f)
                    ' With TextBox38 at 2 and RadioButton20 chosen, DSTRBTN's peak must equal the
                    ' central binomial term for 128 trials at p=0.5.
                    f.TextBox38.Text = "2"
                    f.RadioButton20.Checked = True
                    CallPrivate(f, "Button16_Click", f.Button16, EventArgs.Empty)
                    Dim binom As Double() = Arr(f, "DSTRBTN")
                    Assert.Equal(Functions1.BinomialDistribution(128, 64, 0.5), binom.Max(), 9)
                    Assert.True(Inked(f.PictureBox11) > 200)
                    f.RadioButton17.Checked = True
                    CallPrivate(f, "Button16_Click", f.Button16, EventArgs.Empty)
                    ' After switching to RadioButton17, the peak is compared to 5 places.
                    Assert.Equal(0.3989 / 64, Arr(f, "DSTRBTN").Max(), 5)
                    Assert.True(Inked(f.PictureBox11) > 200)
                End Sub)
    End Sub

    ' Job 9: the receive-only menu; Button17, Button18 and TextBox66 sit in GroupBox4, enabled only in debug builds.
    <Fact>
    Public Sub ReceiveOnlyAndReverseCalculationRedrawTheReceiveChain()
        Run({}, Sub(f)
                    ' Checking receive only means the next calculation skips the transmit side,
                    ' and XCO starts as a copy of XX.
                    f.ReceveOnlyToolStripMenuItem.PerformClick()
                    Assert.True(f.ReceveOnlyToolStripMenuItem.Checked)
                    f.Button2.PerformClick()
                    Assert.False(CBool(Field(f, "bXmitDataCalculated")))
                    ' The first 1920 samples are compared.
                    Assert.Equal(Arr(f, "XX").Take(1920), Arr(f, "XCO").Take(1920))
                    Assert.NotEqual(0.0, Peak(Arr(f, "XAI")))
                    Assert.True(Inked(f.PictureBox6) > 200 And Inked(f.PictureBox10) > 200)
                    f.ReceveOnlyToolStripMenuItem.PerformClick()
                    Assert.False(f.ReceveOnlyToolStripMenuItem.Checked)
                    f.Button2.PerformClick()
                    ' This clears 32768 elements, which needs XAI to be at least that long; the
                    ' next assertion then shows that Button17 refilled it.
                    Array.Clear(CType(Field(f, "XAI"), Double()), 0, 32768)
                    CallPrivate(f, "Button17_Click", f.Button17, EventArgs.Empty)
                    Assert.NotEqual(0.0, Peak(Arr(f, "XAI")))
                    Dim red As Color = Color.FromArgb(255, 0, 0)
                    ' Graph 9 has no pure red before the reverse calculation, and both graphs 9
                    ' and 8 have it after.
                    Assert.False(Ink(f.PictureBox9).ContainsKey(red))
                    CallPrivate(f, "Button18_Click", f.Button18, EventArgs.Empty)
                    Assert.True(Ink(f.PictureBox9).ContainsKey(red) And Ink(f.PictureBox8).ContainsKey(red))
                    Dim reverse As Double() = Arr(f, "XXI")
                    ' Changing TextBox66 recalculates XXI on its own.
                    f.TextBox66.Text = "0.5"
                    Assert.False(reverse.SequenceEqual(Arr(f, "XXI")))
                End Sub)
    End Sub

    ' Job 9: Button19 (GroupBox4) plots the frequency response in graph 11.
    <Fact>
    Public Sub FrequencyResponseButtonPlotsInGraph11()
        Run({}, Sub(f)
                    f.Button2.PerformClick()
                    ' Button19 fills FFT2sp and draws it in graph 11.
                    CallPrivate(f, "Button19_Click", f.Button19, EventArgs.Empty)
                    Assert.NotEqual(0.0, Peak(Arr(f, "FFT2sp")))
                    Assert.True(Inked(f.PictureBox11) > 200)
                End Sub)
    End Sub

    ' Job 14: each InputBox menu stores its value, checks its option and recalculates.
    <Fact>
    Public Sub OptionDialogsStoreTheValueAndCheckTheOption()
        ' Each case: the menu handler, the answers to its boxes, then the boxes it fills ("box=text") and the options it checks.
        Dim cases As String()() = {
            New String() {"ToolStripMenuItem19_Click", "4.7:0.2:-0.3|Yes", "TextBox46=4.7|TextBox47=0.2|TextBox48=-0.3|CheckBox28|ToolStripMenuItem19"},
            New String() {"ToolStripMenuItem20_Click", "5:0.1:0.2|Yes", "TextBox51=5|TextBox50=0.1|TextBox49=0.2|CheckBox29|ToolStripMenuItem20"},
            New String() {"ToolStripMenuItem22_Click", "0.1:2|Yes", "TextBox54=0.1|TextBox53=2|CheckBox25|CheckBox26|ToolStripMenuItem22"},
            New String() {"ToolStripMenuItem30_Click", "0.3", "TextBox55=0.3|CheckBox27|ToolStripMenuItem30"},
            New String() {"ToolStripMenuItem26_Click", "20:0.01|Yes", "TextBox68=20|TextBox77=20|TextBox67=0.01|TextBox79=0.01|CheckBox45|ToolStripMenuItem26"},
            New String() {"ToolStripMenuItem31_Click", "-0.3 , 0.4|Yes", "TextBox69=-0.30|TextBox70=0.40|CheckBox34|ToolStripMenuItem31"},
            New String() {"ToolStripMenuItem32_Click", "0.2|Yes", "TextBox71=0.20|ToolStripMenuItem32"},
            New String() {"ToolStripMenuItem34_Click", "Yes", "CheckBox38|ToolStripMenuItem34"},
            New String() {"ToolStripMenuItem35_Click", "Yes", "CheckBox39|ToolStripMenuItem35"},
            New String() {"ToolStripMenuItem36_Click", "0.25,3.5|Yes", "TextBox74=0.25|TextBox81=3.5|CheckBox40|ToolStripMenuItem36"},
            New String() {"ToolStripMenuItem37_Click", "Yes", "CheckBox22|ToolStripMenuItem37"},
            New String() {"ToolStripMenuItem41_Click_1", "0.5|Yes", "TextBox59=0.5|CheckBox46|ToolStripMenuItem41"},
            New String() {"ToolStripMenuItem38_Click", "Yes|Yes", "CheckBox41|ToolStripMenuItem38"},
            New String() {"ToolStripMenuItem39_Click", "Yes|20|Yes", "TextBox56=0.050|CheckBox30|ToolStripMenuItem39"},
            New String() {"ToolStripMenuItem40_Click", "Yes|Yes", "CheckBox42|ToolStripMenuItem40"},
            New String() {"ToolStripMenuItem43_Click", "0.5,0.6", "TextBox83=0.5|TextBox82=0.6|CheckBox47|ToolStripMenuItem43"},
            New String() {"ToolStripMenuItem44_Click", "2", "TextBox84=2|ToolStripMenuItem44"},
            New String() {"ToolStripMenuItem46_Click", "", "CheckBox48|ToolStripMenuItem46"},
            New String() {"RefrectionInBackingBToolStripMenuItem_Click", "0.05", "TextBox64=0.05|CheckBox32"},
            New String() {"ToolStripMenuItem33_Click", "Yes|Yes", "CheckBox37|ToolStripMenuItem33"}}
        ' Each case runs on a fresh form, so one handler's changes cannot reach the next case.
        For Each c As String() In cases
            ' Empty parts are dropped, so "" gives no answers at all.
            Dim answers As String() = c(1).Split("|"c).Where(Function(a) a <> "").ToArray()
            Dim shown As List(Of String) = Run(answers, Sub(f)
                                                            f.Button2.PerformClick()
                                                            ' These three items start unchecked and Refrection
                                                            ' starts checked in every case, so the Checked
                                                            ' results come from the handler.
                                                            f.ToolStripMenuItem30.Checked = False : f.ToolStripMenuItem43.Checked = False : f.ToolStripMenuItem44.Checked = False
                                                            f.RefrectionInBackingBToolStripMenuItem.Checked = True
                                                            Dim before As Double() = Arr(f, "XAI")
                                                            ' The form itself is passed as the sender.
                                                            CallPrivate(f, c(0), f, EventArgs.Empty)
                                                            For Each x As String In c(2).Split("|"c)
                                                                Dim part As String() = x.Split("="c)
                                                                ' Designer controls are Friend WithEvents
                                                                ' properties, which non-public reflection finds.
                                                                Dim ctl As Object = GetType(Form1).GetProperty(part(0), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                                                ' "name=text" compares the text exactly, e.g. "-0.3
                                                                ' , 0.4" must show as -0.30 and 0.40; a bare name
                                                                ' must be checked.
                                                                If part.Length = 2 Then Assert.True(part(1) = ctl.Text, c(0) & ": " & part(0) & " holds " & ctl.Text) Else Assert.True(CBool(ctl.Checked), c(0) & ": " & part(0) & " not checked")
                                                            Next
                                                            ' The kick-back option has no term in the calculation yet (CalcOutputPress).
                                                            If c(0) <> "ToolStripMenuItem35_Click" Then Assert.False(before.SequenceEqual(Arr(f, "XAI")), c(0) & " did not recalculate")
                                                        End Sub)
            ' At least as many boxes as answers must have been shown, so every answer was used by
            ' a box.
            Assert.True(shown.Count >= answers.Length, c(0) & " asked only " & String.Join(" / ", shown))
        Next
        ' An entry short of its colons is dropped and changes no box.
        For Each menu As String In {"ToolStripMenuItem19_Click", "ToolStripMenuItem20_Click", "ToolStripMenuItem22_Click"}
            ' The single answer "5" has none of the colons these three handlers split on.
            Run({"5"}, Sub(f)
                           Dim before As String = f.TextBox46.Text & f.TextBox51.Text & f.TextBox53.Text & f.TextBox54.Text
                           CallPrivate(f, menu, f, EventArgs.Empty)
                           ' The four boxes are compared as one concatenated string.
                           Assert.Equal(before, f.TextBox46.Text & f.TextBox51.Text & f.TextBox53.Text & f.TextBox54.Text)
                       End Sub)
        Next
        Dim resolution As Object = Nothing
        Run({"8"}, Sub(f)
                       f.ResolutionRToolStripMenuItem.PerformClick()
                       ' The field is captured outside the lambda because Run returns only the
                       ' boxes.
                       resolution = Field(f, "NoOfDataOfOneWave")
                   End Sub)
        Assert.Equal(256.0, resolution)
        Dim checkData As List(Of String) = Run({}, Sub(f) f.CheckDataKToolStripMenuItem.PerformClick())
        ' The Check Data menu must report "No Problem".
        Assert.Contains(checkData, Function(s) s.StartsWith("Check Data Result:") And s.Contains("No Problem"))
    End Sub

    ' Job 14, graph placement: "OUT ONLY" keeps graphs 2 and 11 in the first row, 10 and 12 in the second.
    <Fact>
    Public Sub GraphPlacementOutOnlyShowsFourGraphsInTwoRows()
        ' The answer is typed in lower case, while the mode is stored in upper case.
        Run({"out only"}, Sub(f)
                              f.GraphPlacementGToolStripMenuItem.PerformClick()
                              Assert.Equal("OUT ONLY", Field(f, "ChartAssMode"))
                              Assert.Equal(f.PictureBox2.Top, f.PictureBox11.Top)
                              Assert.Equal(f.PictureBox10.Top, f.PictureBox12.Top)
                              Assert.True(f.PictureBox10.Top > f.PictureBox2.Bottom)
                              Assert.True(f.PictureBox11.Left > f.PictureBox2.Right And f.PictureBox12.Left > f.PictureBox10.Right)
                              ' The graphs left out are moved above the form, with Bottom < 0.
                              Assert.True(f.PictureBox1.Bottom < 0 And f.PictureBox9.Bottom < 0)
                          End Sub)
    End Sub

    ' Job 15: Button22-27 place the panels the boxes name; TextBox97 picks the background; resizing lays out again.
    <Fact>
    Public Sub ArrangementButtonsPlaceThePanelsTheBoxesName()
        Run({}, Sub(f)
                    f.Button2.PerformClick()
                    f.Button26.PerformClick()
                    ' This is the right column's left edge. For example, a width of 1216 gives
                    ' 602.
                    Dim right As Integer = CInt((f.Width - 16) / 2 + 2)
                    Assert.Equal({2, right}, {f.PictureBox11.Left, f.PictureBox12.Left})
                    Assert.Equal(f.PictureBox11.Top, f.PictureBox12.Top)
                    Assert.True(f.PictureBox11.Top > f.PictureBox5.Top)
                    f.Button27.PerformClick()
                    Assert.Equal({right, 2}, {f.PictureBox11.Left, f.PictureBox6.Left})
                    Assert.Equal(f.PictureBox1.Top, f.PictureBox11.Top)
                    f.TextBox85.Text = "12" : f.TextBox88.Text = "3"
                    f.Button22.PerformClick()
                    ' Button22 puts the panel numbered in TextBox85 at the left under Button2 and
                    ' the one in TextBox88 beside it. Panels not named are moved to -500.
                    Assert.Equal({2, f.Button2.Bottom + 8}, {f.PictureBox12.Left, f.PictureBox12.Top})
                    Assert.Equal(f.PictureBox12.Top, f.PictureBox3.Top)
                    Assert.Equal(-500, f.PictureBox1.Top)
                    Assert.Equal(-500, f.PictureBox4.Top)
                    ' TextBox97 "2" selects LightCyan, which is both stored and painted as the
                    ' panel's background.
                    f.TextBox97.Text = "2"
                    Assert.Equal(Color.LightCyan, Field(f, "Pic3BackColor"))
                    Assert.Equal(Color.LightCyan.ToArgb(), Background(f.PictureBox3).ToArgb())
                    f.Width -= 200
                    ' Shrinking the form lays out again: PictureBox6 moves to the new right
                    ' column, and hidden panels come back on screen.
                    Assert.Equal(CInt((f.Width - 16) / 2 + 2), f.PictureBox6.Left)
                    Assert.True(f.PictureBox1.Top > 0 And f.PictureBox4.Top > 0)
                End Sub)
    End Sub

    ' Job 17: the comment box holds its two-line hint; Button13 shows and hides it, Button11/12/14/15
    ' and the position menu move it.
    <Fact>
    Public Sub CommentBoxIsShownMovedAndHidden()
        ' "120:250" answers the position menu.
        Run({"120:250"}, Sub(f)
                             Assert.Equal(2, f.TextBox42.Lines.Length)
                             f.Button13.PerformClick()
                             Assert.Equal(200, f.TextBox42.Top)
                             Assert.True(f.Button11.Enabled And f.Button12.Enabled And f.Button14.Enabled And f.Button15.Enabled)
                             Dim x As Integer = f.TextBox42.Left
                             ' Button11 moves the box 110 left, and Button12 moves it 100 right,
                             ' leaving it at x-10.
                             f.Button11.PerformClick()
                             Assert.Equal(x - 110, f.TextBox42.Left)
                             f.Button12.PerformClick()
                             Assert.Equal(x - 10, f.TextBox42.Left)
                             ' Button15 moves the box 100 down, and Button14 moves it back up.
                             f.Button15.PerformClick()
                             Assert.Equal(300, f.TextBox42.Top)
                             f.Button14.PerformClick()
                             Assert.Equal(200, f.TextBox42.Top)
                             f.ToolStripMenuItem14.PerformClick()
                             Assert.Equal({120, 250}, {f.TextBox42.Left, f.TextBox42.Top})
                             ' Hiding the box moves it above the form and disables the move
                             ' buttons.
                             f.Button13.PerformClick()
                             Assert.True(f.TextBox42.Bottom < 0)
                             Assert.False(f.Button11.Enabled)
                             f.ShowCommentCToolStripMenuItem.PerformClick()
                             Assert.Equal(200, f.TextBox42.Top)
                             f.ShowControlTextTToolStripMenuItem.PerformClick()
                             Assert.Equal({770, 55}, {f.TextBox43.Left, f.TextBox43.Top})
                         End Sub)
    End Sub

    ' Job 20: ListBox4 picks the array, TextBox65 the element, Label44 shows it.
    <Fact>
    Public Sub ArrayInspectorShowsTheChosenElement()
        Run({}, Sub(f)
                    f.Button2.PerformClick()
                    f.CheckBox4.Checked = True
                    Dim xii As Double() = Arr(f, "XII")
                    ' This finds the index of the first sample with the largest magnitude in XII.
                    Dim i As Integer = Array.IndexOf(xii, xii.OrderByDescending(Function(v) Math.Abs(v)).First())
                    f.TextBox65.Text = CStr(i - 1)
                    ' KeyUp with Keys.Up steps the index from i-1 to i.
                    CallPrivate(f, "TextBox65_KeyUp", f.TextBox65, New KeyEventArgs(Keys.Up))
                    Assert.Equal(CStr(i), f.TextBox65.Text)
                    For Each item As String In f.ListBox4.Items
                        f.ListBox4.SelectedItem = item
                        ' Label44 shows the chosen element to three decimals, and the list item
                        ' "DSTR" stands for the array DSTRBTN.
                        Assert.True(Format(Arr(f, If(item = "DSTR", "DSTRBTN", item))(i), "0.000") = f.Label44.Text, item & ": " & f.Label44.Text)
                    Next
                End Sub)
    End Sub

    ' Job 21: closing the window saves Last.ini.
    <Fact>
    Public Sub ClosingTheWindowSavesLastIni()
        ' Run closes the form, and closing is what saves Last.ini.
        Run({}, Sub(f) f.TextBox15.Text = "12")
        ' The trailing CRLF means that only exactly "12" matches, not a longer value that begins
        ' with it.
        Assert.Contains("Number Cycle=,12" & vbCrLf, File.ReadAllText("Last.ini"))
    End Sub

    ' Job 21: the Exit menu ends the program; it ends the process, so it runs in a child test run.
    <Fact>
    Public Sub ExitMenuEndsTheProgram()
        ' The child run is marked by the variable the parent sets, and only there is Exit clicked.
        If Environment.GetEnvironmentVariable("JOBTESTS_EXIT") = "1" Then
            Run({}, Sub(f)
                        ' The marker file shows the parent that the form was reached before Exit.
                        File.WriteAllText(Path.Combine(Environment.GetEnvironmentVariable("JOBTESTS_DIR"), "shown"), "")
                        f.ExitToolStripMenuItem.PerformClick()
                    End Sub)
            Return
        End If
        Dim dir As String = Scratch(False)
        ' The same host is started on the same test assembly, running only this method.
        Dim start As New Diagnostics.ProcessStartInfo(Diagnostics.Process.GetCurrentProcess().MainModule.FileName,
            """" & Environment.GetCommandLineArgs()(0) & """ """ & GetType(JobTests).Assembly.Location & """ -noshadow -method " & GetType(JobTests).FullName & ".ExitMenuEndsTheProgram") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("JOBTESTS_EXIT") = "1"
        start.EnvironmentVariables("JOBTESTS_DIR") = dir
        Using child As Diagnostics.Process = Diagnostics.Process.Start(start)
            ' Standard output is read asynchronously before the wait, so a full pipe cannot block
            ' the child.
            Dim output As Threading.Tasks.Task(Of String) = child.StandardOutput.ReadToEndAsync()
            ' The child gets 120 seconds; if it is still running it is killed before the test
            ' fails.
            Dim ended As Boolean = child.WaitForExit(120000)
            If Not ended Then child.Kill()
            Assert.True(ended, "the child run did not end")
            Assert.True(File.Exists(Path.Combine(dir, "shown")), output.Result)
            ' The runner's "Finished:" summary must be missing, which shows the process ended
            ' inside the test.
            Assert.DoesNotContain("Finished:", output.Result)
            Assert.Equal(0, child.ExitCode)
        End Using
    End Sub
End Class
