' Issue 5: the graph panels, the calculation slips and the dialog slips.
Public Class CalcTests
    ' True when the panel on screen carries a curve: marks off its background colour in at least
    ' half its columns and a quarter of its rows (a label or an axis line alone is less).
    Friend Shared Function Drawn(ByVal pic As PictureBox) As Boolean
        Using bmp As Bitmap = Panel(pic)
            Dim r As New Rectangle(Point.Empty, bmp.Size)
            Dim bg As Integer = bmp.GetPixel(r.Width \ 2, 1).ToArgb()
            Dim cols As New HashSet(Of Integer), rows As New HashSet(Of Integer)
            For x As Integer = 0 To r.Width - 1
                For y As Integer = 0 To r.Height - 1
                    If bmp.GetPixel(x, y).ToArgb() <> bg Then cols.Add(x) : rows.Add(y)
                Next
            Next
            Return cols.Count * 2 >= r.Width AndAlso rows.Count * 4 >= r.Height
        End Using
    End Function

    <Fact>
    Public Sub CalcWithTheDefaultSettingsDrawsPanels1To10()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 For i As Integer = 1 To 10
                     Assert.True(Drawn(CType(Field(f, "_PictureBox" & i), PictureBox)), "panel " & i)
                 Next
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub HanningWindowIsTheHannWindow()
        Dim x() As Double = Enumerable.Repeat(1.0, 8).ToArray(), y() As Double = Enumerable.Repeat(2.0, 8).ToArray()
        mdFFT.windHanning(x, y, 8)
        For i As Integer = 0 To 7
            Dim hann As Double = 0.5 * (1 - Math.Cos(2 * Math.PI * (i - 1) / 8))
            Assert.Equal(hann, x(i), 12)
            Assert.Equal(2 * hann, y(i), 12)
        Next
    End Sub

    <Fact>
    Public Sub ZAndThicknessSweepsFillThePeaksAndDrawPanels11And12()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 For Each sweep As String In {"Button7_Click", "Button3_Click"}
                     Dim peaks() As Double = CType(Field(f, "PPXAI"), Double())
                     Array.Clear(peaks, 0, peaks.Length)
                     f.PictureBox11.Refresh() : f.PictureBox12.Refresh()
                     Assert.Empty(Answering({}, Sub() CallPrivate(f, sweep, f, EventArgs.Empty)))
                     Assert.True(peaks.Skip(1).Take(CInt(Field(f, "iCurveDotNumber")) - 1).All(Function(p) p > 0), sweep)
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
                 Answering({"Yes", "25", "Yes"}, Sub() f.ToolStripMenuItem39.PerformClick())
                 Assert.Equal(0.04, Val(f.TextBox56.Text))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelInTheCaptureMenuCapturesNothing()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started()
                 Assert.Single(Answering({"Cancel"}, Sub() f.ToolStripMenuItem29.PerformClick()))
                 Assert.Null(Field(f, "CapImage"))
                 f.Close()
             End Sub)
    End Sub
End Class
