' Issue 4: settings, script and data files, each through DataSave / DataOpen with a file name.
Public Class FilesTests
    ' The controls whose values a STATUS file carries, by number.
    Private Const Boxes As String = "15 27 25 26 37 31 32 24 13 14 17 18 19 20 1 2 3 28 6 5 4 29 9 8 7 30 12 11 10 40 21 22 23 33 34 35 36 38 39 41 16 44 46 51 47 48 49 50 52 53 54 55 60 61 62 63 67 68 69 70 71 72 73 74 56 76 78 77 79 81 59 82 83"
    ''' <summary>
    ''' CheckBox numbers that the round-trip test flips and that Snapshot records as
    ''' "c&lt;n&gt;=True/False". A number added here is both changed before the save and compared
    ''' after the load.
    ''' </summary>
    Private Const Checks As String = "2 1 7 8 6 13 10 11 15 4 9 12 16 17 19 20 21 14 5 28 29 22 23 24 25 26 27 31 33 34 35 36 37 38 39 40 30 42 43 44 45 46 47 41"
    ''' <summary>
    ''' TextBox numbers whose Enabled state, not their text, is flipped and compared. Each of them
    ''' also appears in Boxes, so for those boxes both the value and the enabled flag must survive
    ''' the round trip.
    ''' </summary>
    Private Const Enables As String = "4 7 28 29 30 63 18"

    ''' <summary>Form1 started in the scratch folder on the shipped Last.ini (no box), calculated when asked; on the UI thread.</summary>
    Friend Shared Function Started(Optional ByVal calc As Boolean = False) As Form1
        ' f starts as Nothing and is set inside the lambda. Answering gets no answers, so
        ' Assert.Empty fails the caller if starting or calculating showed any box at all.
        Dim f As Form1 = Nothing
        Assert.Empty(Answering({}, Sub()
                                       f = ShownForm1()
                                       ' In a single-line If, every statement after Then belongs
                                       ' to the If. So both checking CheckBox4 and clicking
                                       ' Button2 happen only when calc is True, and the box is on
                                       ' before the calculation runs.
                                       If calc Then f.CheckBox4.Checked = True : f.Button2.PerformClick()
                                   End Sub))
        ' The form is returned still open, and every test that calls Started closes it itself.
        Return f
    End Function

    Private Shared Function Ctl(ByVal f As Form1, ByVal name As String) As Object
        ' A WithEvents control is kept by VB in a field named with a leading underscore behind its
        ' property, so this reads that field. The result is Object, which makes the callers'
        ' .Text, .Checked and .Enabled late-bound.
        Return Field(f, "_" & name)
    End Function

    Private Shared Sub SetField(ByVal f As Form1, ByVal name As String, ByVal value As Object)
        ' GetField returns Nothing for a name Form1 lacks, so a renamed field ends in a
        ' NullReferenceException here. SetValue also needs a value of the field's type, which is
        ' why NoOfDataOfOneWave is given 256.0 and not 256.
        GetType(Form1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, value)
    End Sub

    ' Every value the STATUS loader reads, as text.
    Private Shared Function Snapshot(ByVal f As Form1) As String
        Dim s As New List(Of String)
        ' Val turns each text into a number before it is recorded, so " 1.25" written by Str and
        ' "1.25" written back by the loader compare equal. Only the numeric value has to survive.
        For Each n As String In Boxes.Split(" "c) : s.Add(n & "=" & Val(Ctl(f, "TextBox" & n).Text)) : Next
        For Each n As String In Checks.Split(" "c) : s.Add("c" & n & "=" & Ctl(f, "CheckBox" & n).Checked) : Next
        For Each n As String In Enables.Split(" "c) : s.Add("e" & n & "=" & Ctl(f, "TextBox" & n).Enabled) : Next
        ' These are the radio buttons of the three groups the round-trip test moves; the checked
        ' state of each one is recorded.
        For Each n As String In "7 8 9 17 20 26 27 28 29".Split(" "c) : s.Add("r" & n & "=" & Ctl(f, "RadioButton" & n).Checked) : Next
        ' The six values are joined into one entry with no separator. For example, indices 3 and 4
        ' followed by four flags give "34True…", so they are only ever compared together.
        s.Add(f.ListBox1.SelectedIndex & f.ListBox2.SelectedIndex & f.ReceveOnlyToolStripMenuItem.Checked & f.RefrectionInBackingBToolStripMenuItem.Checked & f.ToolStripMenuItem32.Checked & f.ToolStripMenuItem38.Checked)
        ' The three fields are concatenated, giving "HanningRC2256" for the values the round-trip
        ' test sets.
        s.Add(Field(f, "FFTwinType") & Field(f, "AMPfil") & Field(f, "NoOfDataOfOneWave"))
        ' One space-joined string lets a single Assert.Equal show every value that differs.
        Return String.Join(" ", s)
    End Function

    ''' <summary>
    ''' One form is changed and saved as a STATUS file, a second form loads it, and every value
    ''' listed in Snapshot must then match.
    ''' </summary>
    <Fact>
    Public Sub SettingsRoundTripRestoresEveryValueTheLoaderReads()
        Dim file As String = Path.Combine(Scratch(), "a.sta")
        OnUi(Sub()
                 ' Both forms start from the same shipped state. f1 is edited and saved, and f2
                 ' stays untouched until it loads.
                 Dim f1 As Form1 = Started(), f2 As Form1 = Started()
                 ' The flag is set on f1 before any of its boxes is edited, so every change below
                 ' is made with it on.
                 SetField(f1, "bStartUpFlg", True)
                 Dim k As Integer = 0
                 ' The qualified name is needed because VB names ignore case: the local "boxes"
                 ' declared later in this lambda hides the constant in the whole block. k counts
                 ' from 1, so the boxes get 1.25, 2.25, … in list order, and a value loaded into
                 ' the wrong box breaks the comparison.
                 For Each n As String In FilesTests.Boxes.Split(" "c) : k += 1 : Ctl(f1, "TextBox" & n).Text = Str(k + 0.25) : Next
                 ' Every listed check box is inverted, so each one differs from f2's state.
                 For Each n As String In Checks.Split(" "c) : Ctl(f1, "CheckBox" & n).Checked = Not Ctl(f1, "CheckBox" & n).Checked : Next
                 For Each n As String In Enables.Split(" "c) : Ctl(f1, "TextBox" & n).Enabled = Not Ctl(f1, "TextBox" & n).Enabled : Next
                 For Each g As String() In {({"7", "8", "9"}), ({"17", "20"}), ({"26", "27", "28", "29"})}
                     ' In each group the first button that is not already checked gets checked.
                     ' For example, if 7 is on, 8 is checked, which moves the group away from the
                     ' start state.
                     Ctl(f1, "RadioButton" & g.First(Function(n) Not Ctl(f1, "RadioButton" & n).Checked)).Checked = True
                 Next
                 ' These indices require ListBox1 to hold at least 4 items and ListBox2 at least
                 ' 5; otherwise setting them throws.
                 f1.ListBox1.SelectedIndex = 3 : f1.ListBox2.SelectedIndex = 4
                 f1.ReceveOnlyToolStripMenuItem.Checked = Not f1.ReceveOnlyToolStripMenuItem.Checked
                 f1.RefrectionInBackingBToolStripMenuItem.Checked = Not f1.RefrectionInBackingBToolStripMenuItem.Checked
                 f1.ToolStripMenuItem32.Checked = Not f1.ToolStripMenuItem32.Checked
                 ' This menu item is set to match CheckBox41, which was already flipped above,
                 ' rather than being inverted on its own.
                 f1.ToolStripMenuItem38.Checked = f1.CheckBox41.Checked
                 SetField(f1, "FFTwinType", "Hanning") : SetField(f1, "AMPfil", "RC2") : SetField(f1, "NoOfDataOfOneWave", 256.0)
                 Dim before As String = Snapshot(f1)
                 ' This guards the test itself: if the edits changed nothing, a load that did
                 ' nothing would still pass.
                 Assert.NotEqual(Snapshot(f2), before)
                 CallPrivate(f1, "DataSave", "STATUS", file)
                 ' The loader tells of the modes the file turns on.
                 Dim boxes As List(Of String) = Answering({}, Sub() CallPrivate(f2, "DataOpen", "STATUS", file))
                 ' Every value the loader reads must now be on f2 exactly as it was on f1 before
                 ' the save.
                 Assert.Equal(before, Snapshot(f2))
                 ' Single fails unless exactly one box was shown during the load.
                 Assert.StartsWith("Caution:Start width", boxes.Single())
                 f1.Close() : f2.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ScriptSavedAndReopenedFillsTextBox43AndRuns()
        Dim file As String = Path.Combine(Scratch(), "s.txt")
        OnUi(Sub()
                 Dim f As Form1 = Started()
                 ' Records are comma-separated "name:value" pairs, and the last record ends with a
                 ' comma.
                 f.TextBox43.Text = "DamperZ2:7.5,ObjectTh:3.5,"
                 ' The save, the clearing and the reopen all run under one Answering with no
                 ' answers, so neither the save nor the open may show a box.
                 Assert.Empty(Answering({}, Sub()
                                                CallPrivate(f, "DataSave", "SCRIPT", file)
                                                f.TextBox43.Text = ""
                                                CallPrivate(f, "DataOpen", "SCRIPT", file)
                                            End Sub))
                 Assert.Equal("DamperZ2:7.5,ObjectTh:3.5,", f.TextBox43.Text)
                 ' Running the script writes DamperZ2 into TextBox63 and ObjectTh into TextBox10.
                 CallPrivate(f, "Button10_Click", f, EventArgs.Empty)
                 Assert.Equal({"7.5", "3.5"}, {f.TextBox63.Text, f.TextBox10.Text})
                 ' A record without a colon is skipped, and the records after it still run.
                 f.TextBox43.Text = "stray,DamperZ2:2.5,typo,ObjectTh:1.5,,"
                 ' "stray" and "typo" have no colon, and the trailing ",," gives an empty record.
                 ' The two valid records must still land.
                 CallPrivate(f, "Button10_Click", f, EventArgs.Empty)
                 Assert.Equal({"2.5", "1.5"}, {f.TextBox63.Text, f.TextBox10.Text})
                 ' After the script has run, the start-up flag reads False.
                 Assert.False(CBool(Field(f, "bStartUpFlg")))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PulserWaveSavedAndReopenedBecomesTheExtSource()
        Dim file As String = Path.Combine(Scratch(), "p.wtf")
        OnUi(Sub()
                 ' Started(True) calculates, so XX holds a wave before it is saved.
                 Dim f As Form1 = Started(True)
                 Dim xx() As Double = Arr(f, "XX")
                 Assert.Empty(Answering({}, Sub()
                                                CallPrivate(f, "DataSave", "PULSER", file)
                                                CallPrivate(f, "DataOpen", "PULSER", file)
                                            End Sub))
                 ' Loading a pulser file selects RadioButton6 and marks the external file as
                 ' loaded.
                 Assert.True(f.RadioButton6.Checked AndAlso CBool(Field(f, "ExtFileLoaded")))
                 ' The loop covers points per wave times the number of waves in TextBox15.
                 For i As Integer = 0 To CInt(Field(f, "NoOfDataOfOneWave") * Val(f.TextBox15.Text)) - 1
                     ' The loaded XEXT is XX shifted so that its first sample is zero, to 9
                     ' decimal places. For example, xx(0)=0.2 and xx(5)=0.7 give XEXT(5)=0.5.
                     Assert.Equal(xx(i) - xx(0), Arr(f, "XEXT")(i), 9)
                 Next
                 ' A file at half the points per wave is stretched over all the waves, holding its last sample at the end.
                 Dim n As Integer = CInt(Field(f, "NoOfDataOfOneWave")), total As Integer = CInt(n / 2 * Val(f.TextBox15.Text))
                 ' The file is written by hand: the tag line, n/2 points per cycle, the cycle
                 ' count, then "k , k Mod 7" rows. For instance, n=8 and 2 cycles give total=8
                 ' rows with values 0–6 then 0.
                 IO.File.WriteAllText(file, "Pulser Wave Data File =,h" & vbCrLf & "Data Number/Cycle =," & Str(n / 2) & vbCrLf & "Number Cycle=," & f.TextBox15.Text & vbCrLf &
                                      String.Concat(Enumerable.Range(0, total).Select(Function(k) Str(k) & " , " & Str(k Mod 7) & vbCrLf)))
                 Assert.Empty(Answering({}, Sub() CallPrivate(f, "DataOpen", "PULSER", file)))
                 ' Output point i takes sample CInt(i/2), capped at total-1. CInt rounds halves to
                 ' even, so i=1 gives 0, i=3 gives 2 and i=5 gives 2. The last point can round to
                 ' total, and the cap holds it on the last sample.
                 Assert.Equal(Enumerable.Range(0, 2 * total).Select(Function(i) CDbl(Math.Min(CInt(i / 2), total - 1) Mod 7)), Arr(f, "XEXT").Take(2 * total))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ReceiveWaveAndRec2kFilesLoad()
        Dim dir As String = Scratch()
        Dim k As String = Path.Combine(dir, "k.txt")
        ' Three tab-separated rows of four columns. The CSV expected later keeps columns one,
        ' three and four.
        IO.File.WriteAllText(k, "0" & vbTab & "9" & vbTab & "2.0" & vbTab & "5" & vbCrLf & "1" & vbTab & "9" & vbTab & "2.5" & vbTab & "6" & vbCrLf & "2" & vbTab & "9" & vbTab & "2.1" & vbTab & "7" & vbCrLf)
        OnUi(Sub()
                 Dim f As Form1 = Started(True)
                 Dim n As Integer = CInt(Field(f, "NoOfDataOfOneWave"))
                 Dim xx() As Double = Arr(f, "XX"), before() As Double = Arr(f, "XCO")
                 ' The calculated XX is saved as a wave file, which the RECEIVE loads below read
                 ' back.
                 CallPrivate(f, "DataSave", "WAVEXX", Path.Combine(dir, "r.wtf"))
                 ' Cancel in the points-per-lambda prompt loads nothing.
                 Assert.Single(Answering({"Cancel"}, Sub() CallPrivate(f, "DataOpen", "RECEIVE", Path.Combine(dir, "r.wtf"))))
                 ' After the cancel, XCO still holds the earlier data and receive data is not
                 ' marked available.
                 Assert.Equal(before, Arr(f, "XCO"))
                 Assert.False(CBool(Field(f, "bRcvDataAvailable")))
                 ' Answering the points-per-lambda prompt with the form's own points per wave
                 ' makes the loaded wave line up sample for sample with XX.
                 Assert.Single(Answering({CStr(n)}, Sub() CallPrivate(f, "DataOpen", "RECEIVE", Path.Combine(dir, "r.wtf"))))
                 Dim xco() As Double = Arr(f, "XCO")
                 For i As Integer = 0 To n * Val(f.TextBox15.Text) - 1
                     ' The loop bound is a Double product, and the values must match to 1e-6.
                     Assert.Equal(xx(i), xco(i), 0.000001)
                 Next
                 Assert.True(CBool(Field(f, "bRcvDataAvailable")))
                 ' The one box shown is answered with "0,3".
                 Assert.Single(Answering({"0,3"}, Sub() CallPrivate(f, "DataOpen", "REC2K", k)))
                 ' The three rows replace the longer wave loaded before, which leaves nothing behind.
                 Assert.Equal({-2.0, -0.5, 0.4}, Arr(f, "XCO").Take(3).Select(Function(v) Math.Round(v, 9)))
                 Assert.True(Arr(f, "XCO").Skip(3).All(Function(v) v = 0))
                 ' The conversion writes k.csv beside k.txt and must show no box.
                 Assert.Empty(Answering({}, Sub() CallPrivate(f, "DataOpen", "CnvREC2K", k)))
                 ' Str puts a leading space on each number, hence " 0, 2, 5". The decimal 2.0 is
                 ' written as " 2".
                 Assert.Equal({"Converted data,", "No.,L,T", " 0, 2, 5", " 1, 2.5, 6", " 2, 2.1, 7"}, IO.File.ReadAllLines(Path.Combine(dir, "k.csv")))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub EachDataSaveWritesItsHeaderAndRows()
        Dim dir As String = Scratch()
        OnUi(Sub()
                 Dim f As Form1 = Started(True)
                 ' n is the total number of points, i.e. points per wave times waves.
                 Dim n As Integer = CInt(Field(f, "NoOfDataOfOneWave") * Val(f.TextBox15.Text))
                 Dim m As Integer = CInt(Field(f, "iCurveDotNumber")), fftn As Integer = CInt(Field(f, "FFTN"))
                 Dim xai() As Double = Arr(f, "XAI")
                 ' Kind, first line, line count (with the LastData line), one row.
                 For Each kind As Object() In {({"WAVEAI", "<<TimeFunction>>", 7 + n, Format(xai(1), "0.000000")}),
                                              ({"ALL", "ALL Data of P to R", 3 + n, " 1 , " & Str(Arr(f, "XX")(1)) & " , "}),
                                              ({"AMP", "Amp input of P to R", 3 + n, " 1 , " & Str(xai(1))}),
                                              ({"FFTS", "FFT Data total= ," & Str(fftn / 2), 3 + fftn \ 2, " 1 , " & Str(Arr(f, "FFT1x")(1)) & " , "}),
                                              ({"PEEKS", "Saved Peeks :" & CStr(Field(f, "sPeekType")), 4 + 2 * m, " 1 , " & Str(Arr(f, "PPXX")(1)) & " , "})}
                     ' Each kind writes its own file, named after the kind.
                     Dim file As String = Path.Combine(dir, CStr(kind(0)))
                     Assert.Empty(Answering({}, Sub() CallPrivate(f, "DataSave", kind(0), file)))
                     Dim lines() As String = IO.File.ReadAllLines(file)
                     ' The first line and the line count are compared as one pair. For example, if
                     ' FFTN were 1024, FFTS would need the header "FFT Data total= , 512" and 515
                     ' lines.
                     Assert.Equal({kind(1), kind(2)}, {lines(0), lines.Length})
                     ' Some row must begin with the text built from element 1 of the array behind
                     ' that kind.
                     Assert.Contains(lines, Function(l) l.StartsWith(CStr(kind(3))))
                     ' Every kind ends its file with a LastData line, which the line counts above
                     ' already include.
                     Assert.StartsWith("LastData,", lines.Last())
                 Next
                 ' This is checked after the loop, so the FFTS expectations cannot have been built
                 ' from an empty FFT.
                 Assert.True(fftn > 0)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelInTheSaveAndOpenDialogsWritesAndReadsNothing()
        Dim earlier As String = Path.Combine(Scratch(), "earlier.wtf")
        OnUi(Sub()
                 Dim f As Form1 = Started(True)
                 ' The save item is answered with this path, so it writes earlier.wtf.
                 Answering({earlier}, Sub() f.ToolStripMenuItem9.PerformClick())
                 ' The file is removed so the later Exists check shows whether either cancelled
                 ' dialog wrote it again.
                 IO.File.Delete(earlier)
                 ' The amp-input save-wave item, then Open settings, each cancelled.
                 Dim boxes As List(Of String) = Answering({"Cancel", "Cancel"}, Sub()
                                                                                    ' The first "Cancel" answers this save dialog.
                                                                                    f.AMPInputAToolStripMenuItem.PerformClick()
                                                                                    ' The second "Cancel" answers the open-settings
                                                                                    ' dialog.
                                                                                    f.ToolStripMenuItem7.PerformClick()
                                                                                End Sub)
                 ' The text before the first colon of each box is its title, so this checks that
                 ' both dialogs appeared in this order.
                 Assert.Equal({"Save Data As...", "Function Data Open"}, boxes.Select(Function(b) b.Split(":"c)(0)))
                 ' Cancelling the save must not recreate the file that was deleted above.
                 Assert.False(IO.File.Exists(earlier))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub FilesWithAnotherTagAreRefused()
        Dim dir As String = Scratch()
        ' The scratch folder holds a Last.ini, and its text is the base for the STATUS file that
        ' gets refused.
        Dim lastIni As String = IO.File.ReadAllText(Path.Combine(dir, "Last.ini"))
        ' Everything from " P to R" onward is kept behind a different leading tag, and a 9 is put
        ' in front of the cycle count, e.g. "Number Cycle=,4" becomes "Number Cycle=,94". If the
        ' file were accepted, TextBox15 would change.
        IO.File.WriteAllText(Path.Combine(dir, "x.sta"), "garvoTor" & lastIni.Substring(lastIni.IndexOf(" P to R")).Replace("Number Cycle=,", "Number Cycle=,9"))
        ' The script is given the same foreign tag, and its ControlText would set Width:3.
        IO.File.WriteAllText(Path.Combine(dir, "x.txt"), "garvoTor P to R Script File =,x" & vbCrLf & "##-ControlText-##Width:3,##-ControlText-##")
        OnUi(Sub()
                 Dim f As Form1 = Started()
                 Dim width As String = f.TextBox15.Text
                 Dim boxes As List(Of String) = Answering({}, Sub()
                                                                  CallPrivate(f, "DataOpen", "STATUS", Path.Combine(dir, "x.sta"))
                                                                  CallPrivate(f, "DataOpen", "SCRIPT", Path.Combine(dir, "x.txt"))
                                                              End Sub)
                 ' The same message is shown once for each refused file, in the order they were
                 ' opened.
                 Assert.Equal({"注意:ファイルのタイプが異なります。", "注意:ファイルのタイプが異なります。"}, boxes)
                 ' Neither refused file changed a box: the width stays as it was and the script
                 ' box stays empty.
                 Assert.Equal({width, ""}, {f.TextBox15.Text, f.TextBox43.Text})
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub LastIniIsReadAtStart()
        Dim lastIni As String = Path.Combine(Scratch(), "Last.ini")
        ' The 14 skipped characters are exactly "Number Cycle=,", so what remains is the stored
        ' cycle count.
        Dim width As String = IO.File.ReadAllLines(lastIni).First(Function(l) l.StartsWith("Number Cycle=,")).Substring(14)
        ' Last.ini is rewritten on disk before Form1 starts, so the only way 3 can reach TextBox15
        ' is by being read at start.
        IO.File.WriteAllText(lastIni, IO.File.ReadAllText(lastIni).Replace("Number Cycle=," & width, "Number Cycle=,3"))
        OnUi(Sub()
                 Dim f As Form1 = Started()
                 ' The width box shows the value read from Last.ini.
                 Assert.Equal("3", f.TextBox15.Text)
                 ' Reading Last.ini at start also marks the source condition as available.
                 Assert.True(CBool(Field(f, "bSourceConditionAvailable")))
                 f.Close()
             End Sub)
    End Sub
End Class
