' Jobs 3, 7, 10 and 13: the source buttons and parameter boxes, the peak sweeps' extras, settings
' through a dropped file and the dialogs, and the oscilloscope wave.
Public Class SourceTests
    ''' <summary>The panel's pixels on screen.</summary>
    Private Shared Function Shot(ByVal pic As PictureBox) As Integer()
        Using bmp As Bitmap = Panel(pic)
            Return (From x In Enumerable.Range(0, bmp.Width) From y In Enumerable.Range(0, bmp.Height) Select bmp.GetPixel(x, y).ToArgb()).ToArray()
        End Using
    End Function

    ' Job 3: each source button computes its own wave in XX and the receive chain in XAI, and
    ' Label19 shows XAI's extremes; Ext without a loaded wave only warns; a parameter box steps with
    ' the keys and the wheel, and the calculation follows.
    <Fact>
    Public Sub SourceButtonsAndParameterKeysRecomputeTheWaves()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 Dim n As Integer = CInt(Field(f, "NoOfDataOfOneWave") * Val(f.TextBox15.Text))
                 Dim waves As New List(Of Double())
                 For Each b As RadioButton In {f.RadioButton2, f.RadioButton3, f.RadioButton4, f.RadioButton5, f.RadioButton10, f.RadioButton11, f.RadioButton12,
                                               f.RadioButton13, f.RadioButton14, f.RadioButton15, f.RadioButton16, f.RadioButton22, f.RadioButton33, f.RadioButton1}
                     Dim xai() As Double = Arr(f, "XAI")
                     Assert.Empty(Answering({}, Sub() b.Checked = True))
                     Dim xx() As Double = Arr(f, "XX").Take(n).ToArray()
                     Assert.False(waves.Any(Function(w) w.SequenceEqual(xx)), b.Text)
                     waves.Add(xx)
                     Assert.False(xai.SequenceEqual(Arr(f, "XAI")), b.Text)
                     Dim amp As Double() = Arr(f, "XAI").Take(n).ToArray()
                     Assert.Equal(" max=" & Format(amp.Max(), "0.0e0") & " min=" & Format(amp.Min(), "0.0e0"), f.Label19.Text)
                 Next
                 Dim spike() As Double = Arr(f, "XX")
                 Assert.Equal({"Caution:Please Load Wave File at first"}, Answering({}, Sub() f.RadioButton6.Checked = True))
                 Assert.Equal(spike, Arr(f, "XX"))
                 ' Pulse width, TextBox17, counts for the burst.
                 f.RadioButton5.Checked = True
                 Dim width As Double = Val(f.TextBox17.Text)
                 For Each raise As Action In {Sub() CallPrivate(f.TextBox17, "OnKeyUp", New KeyEventArgs(Keys.Up)),
                                              Sub() CallPrivate(f.TextBox17, "OnKeyUp", New KeyEventArgs(Keys.PageDown)),
                                              Sub() CallPrivate(f.TextBox17, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 120))}
                     Dim xx() As Double = Arr(f, "XX"), xai() As Double = Arr(f, "XAI")
                     raise()
                     Assert.NotEqual(width, Val(f.TextBox17.Text))
                     width = Val(f.TextBox17.Text)
                     Assert.False(xx.SequenceEqual(Arr(f, "XX")) Or xai.SequenceEqual(Arr(f, "XAI")), f.TextBox17.Text)
                 Next
                 ' The wheel moves Zo*Co2 within its lowest band; a gain, a filter limit or a box
                 ' stepped by the shared key helper keeps a value typed from a zero.
                 f.TextBox59.Text = "0.005"
                 CallPrivate(f.TextBox59, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 120))
                 Assert.Equal(0.0051, Val(f.TextBox59.Text))
                 For Each box As TextBox In {f.TextBox40, f.TextBox53, f.TextBox8}
                     box.Text = "0"
                     CallPrivate(box, "OnKeyUp", New KeyEventArgs(Keys.D0))
                     Assert.Equal("0", box.Text)
                 Next
                 f.Close()
             End Sub)
    End Sub

    ' Job 7: Label19 follows each sweep; Button6 and CheckBox11 redraw its peak curves; Button9 Best
    ' Z (Free) puts the pair the search reports into the Z boxes.
    <Fact>
    Public Sub PeakRedrawsLabelAndBestZ()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 For Each sweep As String() In {({"Button7_Click", "Z="}), ({"Button3_Click", "Th="})}
                     Assert.Empty(Answering({}, Sub() CallPrivate(f, sweep(0), f, EventArgs.Empty)))
                     Assert.StartsWith(sweep(1), f.Label19.Text)
                     f.PictureBox11.Refresh() : f.PictureBox12.Refresh()
                     f.Button6.PerformClick()
                     Assert.True(CalcTests.Drawn(f.PictureBox11) And CalcTests.Drawn(f.PictureBox12), sweep(0))
                     Dim plain() As Integer = Shot(f.PictureBox12)
                     f.PictureBox11.Refresh() : f.PictureBox12.Refresh()
                     f.CheckBox11.Checked = Not f.CheckBox11.Checked
                     Assert.True(CalcTests.Drawn(f.PictureBox11), sweep(0))
                     Assert.False(plain.SequenceEqual(Shot(f.PictureBox12)), sweep(0))
                     f.CheckBox11.Checked = Not f.CheckBox11.Checked
                 Next
                 Assert.False(f.Button9.Enabled)
                 ' The search runs the receive chain for every pair of the two sweeps; 8 x 8 pairs here.
                 GetType(Form1).GetField("iCurveDotNumber", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 9)
                 Dim box As String = Answering({"OK"}, Sub() CallPrivate(f, "Button9_Click", f, EventArgs.Empty)).Single()
                 Dim z() As String = box.Split(ChrW(13)).Where(Function(l) l.Contains("Z= ")).Select(Function(l) l.Substring(l.IndexOf("Z= ") + 3)).ToArray()
                 Assert.Equal({f.TextBox5.Text, f.TextBox8.Text}, z)
                 Assert.True(z.All(Function(v) Val(v) > 0), box)
                 f.Close()
             End Sub)
    End Sub

    ' Job 10: a settings file dropped on the window is opened; the File menu's save and Button20's
    ' open go through the file dialogs.
    <Fact>
    Public Sub DroppedOrOpenedSettingsFileRestoresTheValues()
        Dim dir As String = Scratch()
        Dim dropped As String = Path.Combine(dir, "d.sta"), saved As String = Path.Combine(dir, "m.sta")
        OnUi(Sub()
                 Dim f1 As Form1 = FilesTests.Started(True), f2 As Form1 = FilesTests.Started(True)
                 Answering({}, Sub()
                                   f1.RadioButton33.Checked = True
                                   f1.TextBox17.Text = "3.5"
                                   CallPrivate(f1, "DataSave", "STATUS", dropped)
                               End Sub)
                 Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {dropped}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All)
                 Answering({}, Sub() CallPrivate(f2, "OnDragDrop", drop))
                 Assert.True(f2.RadioButton33.Checked, "Triangle")
                 Assert.Equal(3.5, Val(f2.TextBox17.Text))
                 f1.TextBox17.Text = "4.5"
                 Answering({saved}, Sub() f1.ToolStripMenuItem1.PerformClick())
                 Answering({saved}, Sub() f2.Button20.PerformClick())
                 Assert.Equal(4.5, Val(f2.TextBox17.Text))
                 f1.Close() : f2.Close()
             End Sub)
    End Sub

    ' Job 13: an oscilloscope CSV ("Agilent", Free) read from the offset the InputBox names, placed
    ' after the delay and held at its last sample, becomes the Ext source.
    <Fact>
    Public Sub OscilloscopeCsvBecomesTheExtSource()
        Dim csv As String = Path.Combine(Scratch(), "scope.csv")
        Dim v As Func(Of Integer, Double) = Function(k) k Mod 50 - 20
        IO.File.WriteAllText(csv, "x-axis,1" & vbLf & "second,Volt" & vbLf & String.Concat(Enumerable.Range(0, 600).Select(Function(k) k & "," & v(k) & vbLf)))
        OnUi(Sub()
                 Dim f As Form1 = FilesTests.Started(True)
                 Dim n As Integer = CInt(Field(f, "NoOfDataOfOneWave")), d As Integer = CInt(Val(f.TextBox25.Text) * n), total As Integer = CInt(n * Val(f.TextBox15.Text))
                 Dim shown As List(Of String) = Answering({"3," & 2 * n & ",2"}, Sub() CallPrivate(f, "DataOpen", "PULSERA", csv))
                 Assert.Equal("caution:Please input 'start point' 'resolution' and 'wave number'", shown.Single())
                 Assert.True(f.RadioButton6.Checked AndAlso CBool(Field(f, "ExtFileLoaded")))
                 Dim ext() As Double = Arr(f, "XEXT")
                 ' Samples 3 to 3 + 4n - 1 of the file, at 2n a wave taken every other one: the first fills the delay, the last holds on.
                 Dim expected = Enumerable.Range(0, total).Select(Function(i) v(3 + If(i - d >= 2 * n - 1, 4 * n - 1, 2 * Math.Max(i - d, 0))))
                 Assert.Equal(expected, ext.Take(total))
                 f.Button2.PerformClick()
                 Assert.Equal(ext.Skip(d).Take(total - d), Arr(f, "XX").Take(total - d))
                 f.Close()
             End Sub)
    End Sub
End Class
