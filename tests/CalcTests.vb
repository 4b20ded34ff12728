' The graph panels, the calculations and the dialogs, with the slips found in them (issues 5 and 14 to 16).
Public Class CalcTests
    ' True when the panel on screen carries a curve: marks off its background colour in at least
    ' half its columns and a quarter of its rows (a label or an axis line alone is less).
    Friend Shared Function Drawn(ByVal pic As PictureBox) As Boolean
        Using bmp As Bitmap = Panel(pic)
            Dim r As New Rectangle(Point.Empty, bmp.Size)
            ' The background colour is read from the top-centre pixel on row 1, and every pixel
            ' that differs from it counts as ink.
            Dim bg As Integer = bmp.GetPixel(r.Width \ 2, 1).ToArgb()
            Dim cols As New HashSet(Of Integer), rows As New HashSet(Of Integer)
            For x As Integer = 0 To r.Width - 1
                For y As Integer = 0 To r.Height - 1
                    ' The sets record each column and row once, so the counts are of distinct
                    ' columns and rows, not of pixels.
                    If bmp.GetPixel(x, y).ToArgb() <> bg Then cols.Add(x) : rows.Add(y)
                Next
            Next
            ' For a 400 by 200 panel this needs ink in at least 200 columns and 50 rows, so a
            ' full-width horizontal line gives 400 columns but only one row and fails.
            Return cols.Count * 2 >= r.Width AndAlso rows.Count * 4 >= r.Height
        End Using
    End Function

    <Fact>
    Public Sub CalcWithTheDefaultSettingsDrawsPanels1To10()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 For i As Integer = 1 To 10
                     ' Each panel is fetched by the field name _PictureBox plus its number, and
                     ' the message names the panel that failed.
                     Assert.True(Drawn(CType(Field(f, "_PictureBox" & i), PictureBox)), "panel " & i)
                 Next
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub HanningWindowIsTheHannWindow()
        ' With all ones in x and all twos in y, the windowed x holds the window weights themselves
        ' and y holds twice them.
        Dim x() As Double = Enumerable.Repeat(1.0, 8).ToArray(), y() As Double = Enumerable.Repeat(2.0, 8).ToArray()
        mdFFT.windHanning(x, y, 8)
        For i As Integer = 0 To 7
            ' The expected weight uses i - 1 over a period of 8: index 1 gets 0, index 5 gets
            ' 0.5*(1 - cos π) = 1, and index 0 gets 0.5*(1 - cos(-π/4)) ≈ 0.146.
            Dim hann As Double = 0.5 * (1 - Math.Cos(2 * Math.PI * (i - 1) / 8))
            ' The third argument makes the comparison to twelve decimal places.
            Assert.Equal(hann, x(i), 12)
            Assert.Equal(2 * hann, y(i), 12)
        Next
    End Sub

    <Fact>
    Public Sub DistributionsGiveTheTextbookProbabilities()
        ' The expected e^-0.5 ≈ 0.6065 is the probability of zero events for a Poisson mean of
        ' 0.5.
        Assert.Equal(Math.Exp(-0.5), Functions1.PoissonDistribution(0.5, 0), 12)
        ' The two functions take their arguments in different orders, with 2 in one and 4 in the
        ' other, yet must return the same value.
        Assert.Equal(Functions1.NormalDistribution(0, 2, 1), Functions1.GaussDistribution(1, 0, 4), 12)
        ' Both argument sets describe draws that cannot occur in a population of 10, whichever
        ' middle argument is the sample size, so the exact answer is 0.
        Assert.Equal(0.0, Functions1.HypergeometricDistribution(10, 2, 3, 3))
        Assert.Equal(0.0, Functions1.HypergeometricDistribution(10, 8, 3, 0))
    End Sub

    <Fact>
    Public Sub SavitzkyGolayKeepsAConstantAndCrFilterBlocksIt()
        ' y(19) declares 20 elements, 0 to 19, matching the 20 inputs.
        Dim x() As Double = Enumerable.Repeat(1.0, 20).ToArray(), y(19) As Double
        Functions1.CalcMovingAverageFilter("SAVGO", 1, 20, 2, x, y)
        ' Only the middle sample is checked, where a smoothing window that sums to one must return
        ' the constant 1 unchanged.
        Assert.Equal(1.0, y(10), 12)
        Module0.CalcCRfilter(0.5, 20, x, y)
        ' With a constant input of 1 and coefficient 0.5, the overwritten y must start 1, 0.5,
        ' 0.25, halving at each step as the filter decays toward zero.
        Assert.Equal({1.0, 0.5, 0.25}, y.Take(3))
    End Sub

    <Fact>
    Public Sub InverseTrigFunctionsGiveThePrincipalAngle()
        ' The expected angles are arccos(1/2) = π/3, arcsin(1/2) = π/6 and arctan 1 = π/4.
        Assert.Equal(Math.PI / 3, Module0.Arcsec(2), 12)
        Assert.Equal(Math.PI / 6, Module0.Arccosec(2), 12)
        Assert.Equal(Math.PI / 4, Module0.Arccotan(1), 12)
        ' The s-prefixed variants are checked only to six decimals.
        Assert.Equal(Math.PI / 3, Module0.sArcsec(2), 6)
        Assert.Equal(Math.PI / 6, Module0.sArccosec(2), 6)
        Assert.Equal(Math.PI / 4, Module0.sArccotan(1), 6)
    End Sub

    <Fact>
    Public Sub ZAndThicknessSweepsFillThePeaksAndDrawPanels11And12()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 For Each sweep As String In {"Button7_Click", "Button3_Click"}
                     Dim peaks() As Double = CType(Field(f, "PPXAI"), Double())
                     ' Zeroing the peaks before each sweep means any positive value afterward must
                     ' have come from that sweep.
                     Array.Clear(peaks, 0, peaks.Length)
                     ' Both panels are refreshed before the sweep, so the later Drawn check judges
                     ' what the sweep itself drew.
                     f.PictureBox11.Refresh() : f.PictureBox12.Refresh()
                     ' Each sweep handler is invoked by name with no dialog replies supplied, and
                     ' Answering must return an empty collection.
                     Assert.Empty(Answering({}, Sub() CallPrivate(f, sweep, f, EventArgs.Empty)))
                     ' Index 0 is skipped: only peaks 1 to iCurveDotNumber - 1 must be positive,
                     ' so iCurveDotNumber 100 checks indices 1 to 99.
                     Assert.True(peaks.Skip(1).Take(CInt(Field(f, "iCurveDotNumber")) - 1).All(Function(p) p > 0), sweep)
                     ' And, unlike AndAlso, evaluates Drawn on both panels every time.
                     Assert.True(Drawn(f.PictureBox11) And Drawn(f.PictureBox12), sweep)
                 Next
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub QualityFactorTypedReachesTextBox56()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started()
                 ' The replies go to the prompts in order: Yes, then 25 typed, then Yes.
                 Answering({"Yes", "25", "Yes"}, Sub() f.ToolStripMenuItem39.PerformClick())
                 ' The typed 25 must arrive as its reciprocal, 1/25 = 0.04.
                 Assert.Equal(0.04, Val(f.TextBox56.Text))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelInTheCaptureMenuCapturesNothing()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started()
                 ' Exactly one prompt must appear, and answering it Cancel must leave CapImage
                 ' null.
                 Assert.Single(Answering({"Cancel"}, Sub() f.ToolStripMenuItem29.PerformClick()))
                 Assert.Null(Field(f, "CapImage"))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelInTheBackingVelocityPromptKeepsTheSetting()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started()
                 ' The velocity text is saved before the click so it can be compared after Cancel.
                 Dim velocity As String = f.TextBox64.Text
                 f.RefrectionInBackingBToolStripMenuItem.Checked = True
                 ' The handler is called by name, as a click would call it, and its single prompt
                 ' is answered Cancel.
                 Assert.Single(Answering({"Cancel"}, Sub() CallPrivate(f, "RefrectionInBackingBToolStripMenuItem_Click", f, EventArgs.Empty)))
                 Assert.Equal(velocity, f.TextBox64.Text)
                 ' Cancel must also leave CheckBox32 unchecked.
                 Assert.False(f.CheckBox32.Checked)
             End Sub)
    End Sub

    ' Toff ON with the spike source holds each peak of the Ro*Co output over Lam+1 samples.
    <Fact>
    Public Sub ToffHoldsEveryPeakOfTheSpikeOutput()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 Assert.Empty(Answering({}, Sub()
                                                f.RadioButton1.Checked = True : f.CheckBox28.Checked = False : f.CheckBox40.Checked = False : f.CheckBox34.Checked = False
                                                f.TextBox24.Text = "0.25" : f.CheckBox33.Checked = True
                                            End Sub))
                 ' n is samples per wave times the wave count in TextBox15, and lam is a quarter
                 ' wave; for example, 128 samples and 15 waves give n = 1920 and lam = 32.
                 Dim n As Integer = CInt(Field(f, "NoOfDataOfOneWave") * Val(f.TextBox15.Text)), lam As Integer = CInt(Field(f, "NoOfDataOfOneWave")) \ 4
                 Dim xx() As Double = CType(Field(f, "XX"), Double())
                 Array.Clear(xx, 0, xx.Length)
                 ' The three unit spikes at n/8, n/4 and 3n/8 (240, 480 and 720 when n = 1920) are
                 ' far enough apart that their held plateaus cannot merge.
                 xx(n \ 8) = 1 : xx(n \ 4) = 1 : xx(3 * n \ 8) = 1
                 ' CalcZoCo is run directly on the edited XX.
                 f.CalcZoCo()
                 Dim xcr() As Double = Arr(f, "XCR"), runs As New List(Of Integer), run As Integer = 1
                 For i As Integer = 1 To n - 1
                     ' The loop counts runs of equal non-zero neighbours and stores a run only
                     ' when it ends, so a run still open at index n - 1 is never added.
                     If xcr(i) = xcr(i - 1) And xcr(i) <> 0 Then run += 1 Else If run > 1 Then runs.Add(run) : run = 1
                 Next
                 ' Each spike must give one plateau of lam + 1 equal samples, 33 when lam is 32,
                 ' and no other plateau may appear.
                 Assert.Equal({lam + 1, lam + 1, lam + 1}, runs)
                 f.Close()
             End Sub)
    End Sub

    ' Graph3 on a bitmap, pixels 50 to 450 by 20 to 220 over -50 to 50 by -5 to 5: origin at
    ' (250, 120), 4 pixels per x unit, 20 per y unit, y upward. Graph on a shown panel.
    <Fact>
    Public Sub GraphsDrawEachShapeWhereItsWorldPointsLand()
        ' Using disposes the Graphics before the Bitmap, in the reverse of their declaration
        ' order.
        Using bmp As New Bitmap(500, 300), bg As Graphics = Graphics.FromImage(bmp)
            bg.Clear(Color.White)
            ' Single-bit text rendering draws no blended pixels, so the text is pure Black and the
            ' exact-colour ink search can find it.
            bg.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixel
            Dim g As New Graph3(bg, 50, 20, 450, 220, -50, -5, 50, 5)
            Dim at = Function(x As Integer, y As Integer) bmp.GetPixel(x, y).ToArgb()
            ' inks lists every pixel of exactly the given colour over the whole 500 by 300 bitmap.
            Dim inks = Function(cl As Color) (From x In Enumerable.Range(0, 500) From y In Enumerable.Range(0, 300) Where at(x, y) = cl.ToArgb() Select New Point(x, y)).ToList()
            g.ClearFrame(Color.Yellow)
            ' Pixel (470, 230) lies outside the frame, so ClearFrame must leave it white.
            Assert.Equal(Color.White.ToArgb(), at(470, 230))
            g.DrawAxis(-20, 20, -3, 3, Color.Gray, 1, "+")
            ' World (-20, 0) maps to x = 250 - 80 = 200 on the origin row 120, and world (0, 1)
            ' maps to y = 120 - 20 = 100.
            Assert.Equal(Color.Gray.ToArgb(), at(200, 120))
            Assert.Equal(Color.Gray.ToArgb(), at(250, 100))
            g.DrawBox(-40, -4, -30, -3, Color.Blue, 1)
            ' Pixel (90, 190) is world (-40, -3.5), midway down the box's left edge.
            Assert.Equal(Color.Blue.ToArgb(), at(90, 190))
            g.PutAPoint(10, 2, Color.Green, 1)
            ' World (10, 2) maps to (250 + 40, 120 - 40) = (290, 80).
            Assert.Equal(Color.Green.ToArgb(), at(290, 80))
            g.DrawLine(20, -4, 20, -2, Color.Red, 1)
            g.DrawLineTo(40, -2, Color.Red, 1)
            Assert.Equal(Color.Red.ToArgb(), at(330, 180))
            ' Pixel (370, 160) is world (30, -2), which lies on DrawLineTo's segment only if that
            ' segment starts from the previous line's end at (20, -2).
            Assert.Equal(Color.Red.ToArgb(), at(370, 160))
            g.DrawEllipse(-40, 1, -20, 3, Color.Magenta, 1)
            Dim ring = inks(Color.Magenta)
            Assert.NotEmpty(ring)
            ' The ellipse box from (-40, 1) to (-20, 3) maps to pixels 90 to 170 by 60 to 100, and
            ' one pixel of slack is allowed on each side.
            Assert.All(ring, Sub(p) Assert.True(p.X >= 89 And p.X <= 171 And p.Y >= 59 And p.Y <= 101, p.ToString()))
            g.Drawtext("Hi", 30, 4, Color.Black, 12, 0)
            Dim text = inks(Color.Black)
            Assert.NotEmpty(text)
            ' World (30, 4) maps to (370, 40), so all text ink must lie right of and below that
            ' point, less one pixel.
            Assert.All(text, Sub(p) Assert.True(p.X >= 369 And p.Y >= 39, p.ToString()))
        End Using
        ' Graph, panel 220 by 230 with margins 10: 20 pixels per unit, world (0, 0) at (10, 210).
        OnUi(Sub()
                 Using f As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)}, pic As New PictureBox With {.Size = New Size(220, 230), .BackColor = Color.White}
                     f.Controls.Add(pic) : f.Show() : Application.DoEvents()
                     Dim g As New Graph(pic, 0, 10, 0, 10, 10, 10)
                     ' World (5, 8) maps to (10 + 100, 210 - 160) = (110, 50), and with TL the
                     ' text starts there, so dark pixels are expected from x 108 and y 48 down to
                     ' y 80.
                     g.Drawtext("X", 5, 8, Color.Black, 10, "TL", 0, 0)
                     Using shot As Bitmap = Panel(pic)
                         ' A brightness below 0.5 counts as text ink, since text on a shown panel
                         ' may be blended rather than pure black.
                         Dim text = (From x In Enumerable.Range(0, shot.Width) From y In Enumerable.Range(0, shot.Height) Where shot.GetPixel(x, y).GetBrightness() < 0.5 Select New Point(x, y)).ToList()
                         Assert.NotEmpty(text)
                         Assert.All(text, Sub(p) Assert.True(p.X >= 108 And p.Y >= 48 And p.Y <= 80, p.ToString()))
                     End Using
                 End Using
             End Sub)
    End Sub

    ' X Invert draws graph 10 from a negated copy; a redraw (Button8) leaves the amplifier signal as it was.
    <Fact>
    Public Sub XInvertRedrawKeepsTheAmpSignal()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 ' Setting Checked raises the box's change event, with no dialog replies supplied.
                 Assert.Empty(Answering({}, Sub() f.CheckBox16.Checked = True))
                 ' XAI is captured after inversion, and the redraw must leave it equal element by
                 ' element.
                 Dim shown() As Double = Arr(f, "XAI")
                 Assert.Empty(Answering({}, Sub() f.Button8.PerformClick()))
                 Assert.Equal(shown, Arr(f, "XAI"))
                 f.Close()
             End Sub)
    End Sub

    ' The first 1920 samples (15 waves of 128) of the array: all finite and not all zero.
    Private Shared Function Live(ByVal f As Form1, ByVal name As String) As Boolean
        Dim x As Double() = Arr(f, name).Take(1920).ToArray()
        ' AndAlso stops at the first failing test, so an array holding a NaN fails before the
        ' non-zero check runs.
        Return x.All(Function(v) Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)) AndAlso x.Any(Function(v) v <> 0)
    End Function

    <Fact>
    Public Sub ReverseCrystalInputReadsTheCrystalInput()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 Dim xxi As Double() = Arr(f, "XXI")
                 f.RevCalcXtalInput()
                 ' XXI must be unchanged by the reverse calculation, which only reads it, while
                 ' XDI must come out live.
                 Assert.Equal(xxi, Arr(f, "XXI"))
                 Assert.True(Live(f, "XDI"))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SecondNormalBackingEchoIsTheFirstTimesTheBackingReflection()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 f.RefrectionInBackingBToolStripMenuItem.Checked = True
                 f.TextBox20.Text = "1"
                 f.TextBox5.Text = f.TextBox2.Text
                 ' rtip is (TextBox19 - TextBox2)/(TextBox19 + TextBox2), so values of 30 and 10
                 ' give (30 - 10)/(30 + 10) = 0.5.
                 Dim rtip As Double = (Val(f.TextBox19.Text) - Val(f.TextBox2.Text)) / (Val(f.TextBox19.Text) + Val(f.TextBox2.Text))
                 ' Both kernels are run in turn with the same settings.
                 For Each kernel As RadioButton In {f.RadioButton17, f.RadioButton21}
                     kernel.Checked = True
                     ' One generated impulse; with no reflection at the delay, XTB is one box at samples 1 to 64.
                     Dim xip As Double() = CType(Field(f, "XIP"), Double())
                     Array.Clear(xip, 0, xip.Length)
                     ' A single unit impulse at index 1 replaces whatever was generated.
                     xip(1) = 1
                     f.CalcOutputPress()
                     ' The first echo starts at 256 samples and ends before the second starts at 512.
                     Dim btx As Double() = Arr(f, "BTX")
                     ' The sum of samples 512 to 1919 over the sum of samples 0 to 511 must equal
                     ' -rtip to six decimals, so rtip 0.5 makes the second echo total -0.5 times
                     ' the first.
                     Assert.Equal(-rtip, btx.Skip(512).Take(1408).Sum() / btx.Take(512).Sum(), 6)
                 Next
                 f.Close()
             End Sub)
    End Sub

    ' Boxes at the ends of their ranges: no inner scattering share, a backing above the crystal
    ' with the quality factor on, a wide backing spread with the stored energy on.
    <Fact>
    Public Sub CalculationsAtTheEndsOfTheirBoxesStayFiniteAndInsideTheArrays()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 f.TextBox76.Text = "50"
                 f.CheckBox42.Checked = True
                 ' CalcXtalInternal is run with TextBox76 at 50 and CheckBox42 on, and XII must
                 ' stay finite and not all zero.
                 f.CalcXtalInternal()
                 Assert.True(Live(f, "XII"))
                 f.TextBox68.Text = "2.3"
                 f.TextBox19.Text = "30"
                 f.CheckBox30.Checked = True
                 ' Output pressure is computed with CheckBox45 both off and on, and each result
                 ' must be live.
                 For Each viaDelay As Boolean In {False, True}
                     f.CheckBox45.Checked = viaDelay
                     f.CalcOutputPress()
                     Assert.True(Live(f, "XOP"), "CheckBox45 " & viaDelay)
                 Next
                 f.CheckBox13.Checked = True
                 ' With CheckBox13 on and TextBox41 at 0, the couplant input is computed once for
                 ' each of three kernels.
                 f.TextBox41.Text = "0"
                 For Each kernel As RadioButton In {f.RadioButton17, f.RadioButton19, f.RadioButton21}
                     kernel.Checked = True
                     f.CalcCouplantInput()
                     ' The message names the kernel whose output failed.
                     Assert.True(Live(f, "XCI"), kernel.Name)
                 Next
                 f.Close()
             End Sub)
    End Sub
End Class
