' Loads a file into the form according to Index: a receive waveform, a tab-separated plot
' converted to CSV, a differenced slice of such a plot, a control script, a saved status file
' whose entries 2 to 142 restore the form's settings, or an oscilloscope pulser wave with or
' without a lead-in. The path comes from sFileName or, when that is empty, from an OpenFileDialog
' whose filter depends on Index. The whole text is read into bb and parsed by repeatedly cutting
' at commas, tabs and line breaks and dropping the part already consumed. Waveform branches fill
' the shared arrays XXX, XCO, XXY or XEXT and set shared flags that mark which data is present,
' while the status branch writes straight into controls and menu items. Runtime errors go to one
' handler that reports them and then calls CalcAndDisp.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index picks both the dialog filter and the parsing branch; a non-empty sFileName is used as
    ''' the path directly, skipping the dialog and its extension check.
    ''' </summary>
    Private Sub DataOpen(ByVal Index As String, ByVal sFileName As String)

        ' bb holds the not-yet-parsed file text and shrinks from the front as each field is taken;
        ' aa, cc and strAA are scratch strings reused for fields, prompts and messages.
        Dim cc, bb, aa, strAA As String
        ' Both arrays have 151 slots, indices 0 to 150; the status branch fills 0 to 149 with one
        ' caption and one value per line, and the pulser branches reuse DataArray for their header
        ' lines.
        Dim DataArray(150), CaptionArray(150), Capsion As String
        Dim DataIndex, DataProp As Integer
        ' Collects one line per optional mode found in a status file; the lines are shown together
        ' in one message near the end.
        Dim strMsg As String = ""

        ' Any runtime error jumps to lineError. A missing delimiter is a common trigger: InStr
        ' then returns 0, so Mid gets a length of −1 and throws.
        On Error GoTo lineError

        If sFileName <> "" Then
            Capsion = sFileName
        Else
            With Me.OpenFileDialog1
                .CheckFileExists = True
                .RestoreDirectory = True
                ' Script and plot formats offer .txt and .dat; wave formats offer .csv and .wtf
                ' with .wtf preselected; every other Index, such as STATUS, offers .csv, .sta and
                ' .dat with .sta preselected.
                If Index = "SCRIPT" Or Index = "REC2K" Or Index = "CnvREC2K" Then
                    .Title = "SCRIPT Data Open"
                    .Filter = "TXT(*.txt)|*.txt|Data(*.dat)|*.dat"
                    .FilterIndex = 1
                    .DefaultExt = "txt"
                    .AddExtension = True
                    .FileName = "*.txt"
                Else
                    If Index = "WAVE" Or Index = "PULSERA" Or Index = "PULSER" Or Index = "RECEIVE" Then
                        .Title = "Function Data Open"
                        .Filter = "CSV(*.csv)|*.csv|Wave(*.wtf)|*.wtf"
                        .FilterIndex = 2
                        .DefaultExt = "csv"
                        .AddExtension = True
                        .FileName = "*.csv"
                    Else
                        .Title = "Function Data Open"
                        .Filter = "CSV(*.csv)|*.csv|STA(*.sta)|*.sta|Data(*.dat)|*.dat"
                        .FilterIndex = 2
                        .DefaultExt = "sta"
                        .AddExtension = True
                        .FileName = "*.sta"
                    End If
                End If
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' The accepted list also admits .wav, which no filter offers but a typed name
                    ' can reach.
                    If System.IO.Path.GetExtension(.FileName) = ".csv" Or System.IO.Path.GetExtension(.FileName) = ".sta" Or System.IO.Path.GetExtension(.FileName) = ".txt" _
                        Or System.IO.Path.GetExtension(.FileName) = ".wav" Or System.IO.Path.GetExtension(.FileName) = ".dat" Or System.IO.Path.GetExtension(.FileName) = ".wtf" Then
                        Capsion = .FileName

                    Else
                        ' Any other extension ends the call here, before the title or cursor
                        ' change.
                        MsgBox("Please select data file", MsgBoxStyle.OkOnly, "Caution")
                        Exit Sub
                    End If
                End If
                ' When the dialog is cancelled FileName still holds the wildcard placeholder set
                ' above, such as "*.csv", which the test below treats as no file.
                Capsion = .FileName
            End With

        End If
        ' An empty name or any placeholder pattern ends the call without loading.
        If Capsion = "" Or Capsion = "*.csv" Or Capsion = "*.sta" Or Capsion = "*.wtf" Or Capsion = "*.dat" Or Capsion = "*.txt" Then Exit Sub
        Me.Text = "Pulser to Receiver /　送信から受信まで file=" & Capsion
        ' The wait cursor is restored at lineEnd or in the error handler.
        Me.Cursor = Cursors.WaitCursor


        ' Receive files are decoded as ASCII; the other kinds use ReadAllText's default encoding.
        If Index = "RECEIVE" Then
            bb = My.Computer.FileSystem.ReadAllText(Capsion, System.Text.Encoding.ASCII)
        Else
            bb = My.Computer.FileSystem.ReadAllText(Capsion)
        End If
        If Index = "RECEIVE" Then
            ' Trim removes only spaces, so after a split at vbCrLf the text still begins with the
            ' line feed. That is why the loop below also tests the second character for "#".
            bb = Trim(bb)
            ' Drops the first line, the header, keeping everything after its carriage return.
            bb = Mid(bb, InStr(bb, vbCrLf) + 1)             ' \header
            ' Skips each further line that begins with "#", allowing for the leading line feed.
            While Mid(bb, 1, 1) = "#" Or Mid(bb, 2, 1) = "#"
                bb = Trim(bb)
                bb = Mid(bb, InStr(bb, vbCrLf) + 1)
            End While
            bb = Trim(bb)
            ' Removes the first character, which after the last split is the leftover line feed,
            ' so the count line can be read from position 1.
            If Val(Mid(bb, 1, 1)) > 0 Or Val(Mid(bb, 1, 1)) < 10 Then bb = Mid(bb, 2)
            cc = Mid(bb, 1, InStr(bb, vbCrLf) - 1)
            ' The first data line must be numeric; it becomes DataProp, the number of value lines
            ' that follow. Otherwise the load ends with a message.
            If IsNumeric(Mid(bb, 1, InStr(bb, vbCrLf) - 1)) = False Then
                MsgBox("This file is not Wave Data!!", MsgBoxStyle.Critical, "File not meet!")
                GoTo lineEnd
            End If
            DataProp = Val(Mid(bb, 1, InStr(bb, vbCrLf) - 1))
            ' Asks how many file samples make one wavelength; the prompt starts at the current
            ' points per wave, and Str puts a space before it, which Val ignores.
            Dim InputMsg As String = InputBox("Input data number for one Lamda", "Lamda#", Str(NoOfDataOfOneWave))
            ' Cancel gives an empty answer and ends the load with no data changed.
            If InputMsg = "" Then GoTo lineEnd
            ' The file must hold at least points-per-lambda times Width values.
            If DataProp < Val(InputMsg) * Val(TextBox15.Text) Then
                MsgBox("Total data is too enough" & Chr(13) & "change ""Width""!", MsgBoxStyle.OkOnly, "Caution")
                GoTo lineEnd
            End If
            Dim iLamdaNo As Integer = Val(InputMsg)
            bb = Mid(bb, InStr(bb, vbCrLf) + 1)
            ' Both arrays are zeroed first so samples from an earlier, longer load do not remain
            ' past the new data.
            Array.Clear(XCO, 0, 32767)
            Array.Clear(XXX, 0, 32767)
            ' One value per line.
            For DataIndex = 0 To DataProp - 1
                ' Val skips the line feed left at the start of each line by the previous split, so
                ' each value is read cleanly from its own line.
                bb = Trim(bb)
                XXX(DataIndex) = Val(Mid(bb, 1, InStr(bb, vbCrLf) - 1))
                bb = Mid(bb, InStr(bb, vbCrLf) + 1)
            Next
            ' Resamples to NoOfDataOfOneWave points per wave. The loop runs through
            ' NoOfDataOfOneWave × Width inclusive.
            For DataIndex = 0 To NoOfDataOfOneWave * Val(TextBox15.Text)
                ' Maps each target point to the nearest file sample. With 100 samples per lambda
                ' and 64 points per wave, point 1 reads XXX(1.5625), rounded to XXX(2), and point
                ' 64 reads XXX(100), the start of the second wave.
                XCO(DataIndex) = XXX(DataIndex * iLamdaNo / CInt(NoOfDataOfOneWave))
            Next
            Functions1.calcMaxMin(XCO, 32768, Old_Max_XX, Old_Min_XX)
            ' LargeScalePitch is the points per wave times the Pitch box value, as in the transmit path.
            LargeScalePitch = NoOfDataOfOneWave * Val(TextBox27.Text)
            ' Marks receive data as present and clears both calculated flags now that XCO holds
            ' the new wave.
            bRcvDataAvailable = True
            bRcvDataCalculated = False
            bXmitDataCalculated = False

        ElseIf Index = "CnvREC2K" Then                              ' PtoR2000 used
            ' Each row is tab-separated: an index, a skipped column, a value stored in XXX and a
            ' value up to the carriage return stored in XXY. The first row's index must be "0", or
            ' the file is rejected. Rows are read until bb is empty.
            DataIndex = 0
            While bb <> ""
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbTab) - 1)
                strAA = Trim(strAA)
                If (DataIndex = 0) And (strAA <> "0") Then
                    MsgBox("This data is not Wave2K/3K ploted !!")
                    GoTo lineEnd
                End If
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                ' Skipping past the first and then the second tab leaves the third column at the
                ' front.
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbTab) - 1)
                XXX(DataIndex) = Val(strAA)

                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbCr) - 1)
                XXY(DataIndex) = Val(strAA)
                ' Moves past the carriage return and, if present, the following line feed, so rows
                ' ending in CrLf or a lone CR both parse.
                bb = Mid(bb, InStr(bb, vbCr) + 1)
                If Mid(bb, 1, 1) = vbLf Then bb = Mid(bb, 2)
                DataIndex = DataIndex + 1
            End While
            DataProp = DataIndex
            ' Builds a CSV with a title line, a column header and one row per data row. Str puts a
            ' leading space before non-negative numbers, so a row reads like " 0, 1.5, 2".
            bb = "Converted data," & vbCrLf & "No.,L,T" & vbCrLf
            For DataIndex = 0 To DataProp - 1
                bb = bb & Str(DataIndex) & "," & Str(XXX(DataIndex)) _
                    & "," & Str(XXY(DataIndex)) & vbCrLf
            Next
            ' Replaces the last three characters of the path with "csv", so "run.txt" becomes
            ' "run.csv" in the same folder.
            Capsion = Mid(Capsion, 1, Len(Capsion) - 3) & "csv"
            If System.IO.File.Exists(Capsion) = True Then
                ' While overwrite is declined, asks for another path: an empty answer cancels, a
                ' path that does not exist leaves the loop, and an existing one asks again. The
                ' write that follows overwrites, since append is False.
                While MsgBox("Over write?", MsgBoxStyle.YesNo, "Caution") <> MsgBoxResult.Yes
                    aa = InputBox("Please change file path or name !", "Change", Capsion)
                    If aa = "" Then GoTo lineEnd
                    Capsion = aa
                    If System.IO.File.Exists(Capsion) = False Then Exit While
                End While
                My.Computer.FileSystem.WriteAllText(Capsion, bb, False)
            Else
                ' The target does not exist here, so writing with append True simply creates it.
                My.Computer.FileSystem.WriteAllText(Capsion, bb, True)
            End If

        ElseIf Index = "REC2K" Then
            ' Expects "start,count"; the default is "0," plus points per wave times Width, such as
            ' "0, 512" for 128 points and Width 4.
            aa = InputBox("Please input start point and data number?", "data #", "0," & Str(NoOfDataOfOneWave * Val(TextBox15.Text)))

            ' Start is the text before the first comma and count the text after it; an answer with
            ' no comma, including a cancelled prompt, makes Mid throw and ends in lineError.
            Dim iDataStart As Integer = Val(Mid(aa, 1, InStr(aa, ",") - 1))
            Dim iDataNumber As Integer = Val(Mid(aa, InStr(aa, ",") + 1))
            ' Only the count is limited, to points per wave times Width; the start is not checked
            ' against the file length.
            If iDataNumber > NoOfDataOfOneWave * Val(TextBox15.Text) Then
                MsgBox("TToo much data number!!")
                GoTo lineEnd
            End If
            ' Skips iDataStart rows using the same column walk as the read loop, checking only
            ' that row 0 has index "0".
            For DataIndex = 0 To iDataStart - 1
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbTab) - 1)
                strAA = Trim(strAA)
                If (DataIndex = 0) And (strAA <> "0") Then
                    MsgBox("This data is not Wave2K/3K ploted !!")
                    GoTo lineEnd
                End If
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbTab) - 1)
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                bb = Mid(bb, InStr(bb, vbCr) + 1)
                If Mid(bb, 1, 1) = vbLf Then bb = Mid(bb, 2)
            Next
            'Set reference
            Dim PrevValue As Double = 0.0#
            ' Reads the third column of iDataNumber rows into XCO from index 0; the row-0 check
            ' can fire here only when iDataStart is 0. With third-column values 5, 7 and 4, XCO
            ' gets −5, −2 and 3.
            For DataIndex = iDataStart To iDataStart + iDataNumber - 1
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbTab) - 1)
                strAA = Trim(strAA)
                If (DataIndex = 0) And (strAA <> "0") Then
                    MsgBox("This data is not Wave2K/3K ploted !!")
                    GoTo lineEnd
                End If
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                strAA = Mid(bb, 1, InStr(bb, vbTab) - 1)
                ' Stores the previous row's value minus this one, with 0 before the first row.
                XCO(DataIndex - iDataStart) = PrevValue - Val(strAA)
                PrevValue = Val(strAA)
                bb = Mid(bb, InStr(bb, vbTab) + 1)
                bb = LTrim(bb)
                bb = Mid(bb, InStr(bb, vbCr) + 1)
                If Mid(bb, 1, 1) = vbLf Then bb = Mid(bb, 2)
            Next
            ' Clears the rest of XCO, so values from an earlier, longer load do not remain.
            Array.Clear(XCO, iDataNumber, 32767 - iDataNumber)
            'Amp limit
            Functions1.calcMaxMin(XCO, 32768, Old_Max_XX, Old_Min_XX)
            LargeScalePitch = NoOfDataOfOneWave * Val(TextBox27.Text)
            bRcvDataAvailable = True
            bRcvDataCalculated = False
            bXmitDataCalculated = False


        ElseIf Index = "SCRIPT" Then

            ' The text before the first comma must match the first ten characters of the
            ' script-file signature; a mismatch shows a file-type message in Japanese and loads
            ' nothing.
            DataArray(0) = Mid(bb, 1, InStr(bb, ",") - 1)
            If Mid(DataArray(0), 1, 10) <> Mid("Contoso P to R Script File", 1, 10) Then
                MessageBox.Show("ファイルのタイプが異なります。", "注意", MessageBoxButtons.OK)
            Else
                ' The control text is what lies between the first "Text-##", inside the opening
                ' "##-ControlText-##" marker, and the next "##-Cont"; it is shown in TextBox43 and
                ' not run in this branch.
                If InStr(bb, "##-ControlText-##") <> 0 Then
                    aa = Mid(bb, InStr(bb, "Text-##") + Len("Text-##"))
                    aa = Mid(aa, 1, InStr(aa, "##-Cont") - 1)
                    TextBox43.Text = aa
                Else
                    aa = ""
                End If

            End If
        ElseIf Index = "STATUS" Then
            '------------------------------------------------------------------
            ' Index name file
            '------------------------------------------------------------------
            DataArray(0) = Mid(bb, 1, InStr(bb, ",") - 1)
            ' Same first-field signature test as the script branch, against the data-file
            ' signature.
            If Mid(DataArray(0), 1, 10) <> Mid("Contoso P to R Data File =", 1, 10) Then
                MessageBox.Show("ファイルのタイプが異なります。", "注意", MessageBoxButtons.OK)

            Else
                ' Reads 150 lines of "caption,value": the caption stops at the first comma, the
                ' value at the carriage return. Entry 0 holds the signature line itself. A file
                ' with fewer lines makes Mid throw, ending in lineError.
                For DataIndex = 0 To 149
                    CaptionArray(DataIndex) = Mid(bb, 1, InStr(bb, ",") - 1)
                    bb = Mid(bb, InStr(bb, ",") + 1)                                'move to next data
                    DataArray(DataIndex) = Microsoft.VisualBasic.Left(bb, InStr(bb, vbCr) - 1)                    ' \data
                    bb = Mid(bb, InStr(bb, vbCr) + 1)
                Next
                'FOR SHOW
                If InStr(bb, "#-#Comment") > 0 Then
                    ' The 7 is the length of "ment#-#", so the comment text starts right after the
                    ' opening "#-#Comment#-#" marker and stops at the next "#-#Comm".
                    cc = Mid(bb, InStr(bb, "ment#-#") + 7)
                    cc = Mid(cc, 1, InStr(cc, "#-#Comm") - 1)
                    TextBox42.Text = cc
                    'SHOW
                    If TextBox42.Top < 0 Then TextBox42.Top = 200
                    ' Places TextBox42 at top 200 so the comment is visible; entry 94 later sets
                    ' its final position.
                    TextBox42.Top = 200
                    Button11.Enabled = True
                    Button12.Enabled = True
                    Button15.Enabled = True
                    Button14.Enabled = True
                    ' The help pages Study.mht and StudyE.mht are opened through Explorer when
                    ' present in the program folder.
                    If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Study.mht") Then
                        Shell("Explorer.exe " & My.Application.Info.DirectoryPath & "\Study.mht", AppWinStyle.NormalFocus)
                    End If
                    If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\StudyE.mht") Then
                        Shell("Explorer.exe " & My.Application.Info.DirectoryPath & "\StudyE.mht", AppWinStyle.NormalFocus)
                    End If
                Else
                    ' Without a comment block TextBox42 gets a close hint, in English and Japanese on
                    ' two lines; its position comes from entry 94 below.
                    TextBox42.Text = "to close, double click!" & vbCrLf & "ダブルクリックでこのボックスは消えます。"
                End If

                ' Same control-text extraction as the script branch; here the text is also run
                ' later by DoControlScript, and an empty aa skips that call.
                If InStr(bb, "##-ControlText-##") > 0 Then
                    aa = Mid(bb, InStr(bb, "Text-##") + Len("Text-##"))
                    aa = Mid(aa, 1, InStr(aa, "##-Cont") - 1)
                    TextBox43.Text = aa
                Else
                    aa = ""
                    TextBox43.Text = ""
                End If

                ' bStartUpFlg stays True while the settings are applied and is cleared after the
                ' control script at the end of this branch.
                bStartUpFlg = True 'to warning data limit
                '------------------------------------------------------------------
                ' Step 1 select Wave Type or Setting
                '------------------------------------------------------------------
                sFuncType = DataArray(2)
                ' SetFuncType runs with entry 2 before any other field is applied.
                Call SetFuncType(sFuncType)
                ' Entry 3 sets the points per wave that the receive, plot and pulser branches
                ' resample to.
                NoOfDataOfOneWave = Microsoft.VisualBasic.Val(DataArray(3))
                TextBox15.Text = DataArray(4)       'Width
                TextBox27.Text = DataArray(5)       'Pitch
                TextBox25.Text = DataArray(6)       'Delay Time
                TextBox26.Text = DataArray(7)       'Delay Time    Solid
                TextBox37.Text = DataArray(8)
                TextBox31.Text = DataArray(9)
                TextBox32.Text = DataArray(10)
                TextBox24.Text = DataArray(11)
                ' When entry 11's caption is exactly this label, the stored value is replaced by
                ' "0.01".
                If CaptionArray(11) = "Rise&Fall Time trf.=" Then TextBox24.Text = "0.01"
                TextBox13.Text = DataArray(12)
                TextBox14.Text = DataArray(13)
                TextBox17.Text = DataArray(14)
                TextBox18.Text = DataArray(15)
                TextBox19.Text = DataArray(16)
                TextBox20.Text = DataArray(17)
                TextBox1.Text = DataArray(18)
                TextBox2.Text = DataArray(19)
                TextBox3.Text = DataArray(20)
                TextBox28.Text = DataArray(21)
                TextBox6.Text = DataArray(22)
                TextBox5.Text = DataArray(23)
                TextBox4.Text = DataArray(24)
                TextBox29.Text = DataArray(25)
                TextBox9.Text = DataArray(26)
                TextBox8.Text = DataArray(27)
                TextBox7.Text = DataArray(28)
                TextBox30.Text = DataArray(29)
                TextBox12.Text = DataArray(30)
                TextBox11.Text = DataArray(31)
                TextBox10.Text = DataArray(32)

                ' Check states are stored as "ON"; any other text unchecks the box.
                If DataArray(33) = "ON" Then CheckBox2.Checked = True Else CheckBox2.Checked = False
                TextBox40.Text = DataArray(34)
                TextBox21.Text = DataArray(35)
                TextBox22.Text = DataArray(36)
                TextBox23.Text = DataArray(37)
                TextBox33.Text = DataArray(38)
                TextBox34.Text = DataArray(39)
                TextBox35.Text = DataArray(40)
                TextBox36.Text = DataArray(41)

                If DataArray(42) = "ON" Then CheckBox1.Checked = True Else CheckBox1.Checked = False
                If DataArray(43) = "ON" Then CheckBox7.Checked = True Else CheckBox7.Checked = False
                If DataArray(44) = "ON" Then CheckBox8.Checked = True Else CheckBox8.Checked = False
                If DataArray(45) = "ON" Then CheckBox6.Checked = True Else CheckBox6.Checked = False
                If DataArray(46) = "ON" Then RadioButton7.Checked = True Else RadioButton7.Checked = False
                If DataArray(47) = "ON" Then RadioButton8.Checked = True Else RadioButton8.Checked = False
                If DataArray(48) = "ON" Then RadioButton9.Checked = True Else RadioButton9.Checked = False
                ' Entry 49 ON also enables TextBox38, 39 and 41; otherwise their enabled state is
                ' left as it was.
                If DataArray(49) = "ON" Then
                    CheckBox13.Checked = True
                    TextBox38.Enabled = True
                    TextBox39.Enabled = True
                    TextBox41.Enabled = True
                Else
                    CheckBox13.Checked = False
                End If
                TextBox38.Text = DataArray(50)
                TextBox39.Text = DataArray(51)
                TextBox41.Text = DataArray(52)
                If DataArray(53) = "ON" Then CheckBox10.Checked = True Else CheckBox10.Checked = False
                If DataArray(54) = "ON" Then CheckBox11.Checked = True Else CheckBox11.Checked = False
                If DataArray(55) = "ON" Then CheckBox15.Checked = True Else CheckBox15.Checked = False
                If DataArray(56) = "ON" Then CheckBox4.Checked = True Else CheckBox4.Checked = False
                If DataArray(57) = "ON" Then CheckBox9.Checked = True Else CheckBox9.Checked = False
                If DataArray(58) = "ON" Then CheckBox12.Checked = True Else CheckBox12.Checked = False
                If DataArray(59) = "ON" Then CheckBox16.Checked = True Else CheckBox16.Checked = False
                ' A blank or space-only entry 60 gives the default "0.5".
                If Trim(DataArray(60)) = "" Then
                    TextBox16.Text = "0.5"
                Else
                    TextBox16.Text = DataArray(60)
                End If
                If DataArray(61) = "ON" Then CheckBox17.Checked = True Else CheckBox17.Checked = False
                If DataArray(62) = "ON" Then CheckBox19.Checked = True Else CheckBox19.Checked = False
                ' Entries 63 and 64 are list indexes, applied only when numeric.
                If IsNumeric(DataArray(63)) Then ListBox1.SelectedIndex = Val(DataArray(63))
                If IsNumeric(DataArray(64)) Then ListBox2.SelectedIndex = Val(DataArray(64))

                ' From entry 65 on, a single space marks an entry with no stored value. Text
                ' fields then keep their text or take a default; check boxes for entries 66 to 70
                ' keep their state, while later ones are unchecked.
                If DataArray(65) <> " " Then TextBox44.Text = DataArray(65)
                If DataArray(66) <> " " Then
                    If DataArray(66) = "ON" Then RadioButton20.Checked = True Else RadioButton20.Checked = False
                End If
                If DataArray(67) <> " " Then
                    If DataArray(67) = "ON" Then RadioButton17.Checked = True Else RadioButton17.Checked = False
                End If
                If DataArray(68) <> " " Then
                    If DataArray(68) = "ON" Then RadioButton22.Checked = True Else RadioButton22.Checked = False
                End If
                If DataArray(69) <> " " Then
                    If DataArray(69) = "ON" Then CheckBox20.Checked = True Else CheckBox20.Checked = False
                End If
                If DataArray(70) <> " " Then
                    If DataArray(70) = "ON" Then CheckBox21.Checked = True Else CheckBox21.Checked = False
                End If
                If DataArray(71) <> " " Then
                    If DataArray(71) = "ON" Then CheckBox14.Checked = True Else CheckBox14.Checked = False
                Else
                    CheckBox14.Checked = False
                End If
                If DataArray(72) <> " " Then
                    If DataArray(72) = "ON" Then
                        CheckBox5.Checked = True 'Heanning
                    Else
                        CheckBox5.Checked = False
                    End If
                Else
                    CheckBox5.Checked = False
                End If
                ' A space gives "Non" for both FFTwinType and AMPfil.
                FFTwinType = DataArray(73)
                If DataArray(73) = " " Then FFTwinType = "Non"
                AMPfil = DataArray(74)
                If DataArray(74) = " " Then AMPfil = "Non"
                TextBox46.Text = DataArray(75)
                TextBox51.Text = DataArray(76)
                ' Entry 77 sets a menu item and a check box together so both show the same state;
                ' many later entries follow this pairing.
                If DataArray(77) <> " " Then
                    If DataArray(77) = "ON" Then
                        Me.ToolStripMenuItem19.Checked = True
                        Me.CheckBox28.Checked = True
                    Else
                        Me.ToolStripMenuItem19.Checked = False
                        Me.CheckBox28.Checked = False
                    End If
                Else
                    Me.ToolStripMenuItem19.Checked = False
                    Me.CheckBox28.Checked = False
                End If
                If DataArray(78) <> " " Then
                    If DataArray(78) = "ON" Then
                        Me.ToolStripMenuItem20.Checked = True
                        Me.CheckBox29.Checked = True
                    Else
                        Me.ToolStripMenuItem20.Checked = False
                        Me.CheckBox29.Checked = False
                    End If
                Else
                    Me.ToolStripMenuItem20.Checked = False
                    Me.CheckBox29.Checked = False
                End If
                TextBox47.Text = DataArray(79)
                TextBox48.Text = DataArray(80)
                TextBox49.Text = DataArray(81)
                TextBox50.Text = DataArray(82)

                ' These space defaults are written back into DataArray before use, so the text box
                ' receives the default rather than the space.
                If DataArray(83) = " " Then DataArray(83) = "5"
                TextBox52.Text = DataArray(83)
                ' The note added to strMsg shows in the start-up message.
                If DataArray(84) <> " " And DataArray(84) = "ON" Then
                    Me.CheckBox22.Checked = True
                    Me.ToolStripMenuItem37.Checked = True
                    strMsg = strMsg & "Use Source Wave from Object" & vbCrLf
                Else
                    Me.CheckBox22.Checked = False
                    Me.ToolStripMenuItem37.Checked = False
                End If

                If DataArray(85) <> " " Then
                    If DataArray(85) = "ON" Then
                        Me.CheckBox23.Checked = True
                    Else : Me.CheckBox23.Checked = False
                    End If
                Else
                    Me.CheckBox23.Checked = False
                End If
                If DataArray(86) <> " " Then
                    If DataArray(86) = "ON" Then
                        Me.CheckBox24.Checked = True
                    Else : Me.CheckBox24.Checked = False
                    End If
                Else
                    Me.CheckBox24.Checked = False
                End If
                If DataArray(87) <> " " Then
                    If DataArray(87) = "ON" Then
                        Me.CheckBox25.Checked = True
                    Else : Me.CheckBox25.Checked = False
                    End If
                Else
                    Me.CheckBox25.Checked = False
                End If

                If DataArray(88) = " " Then DataArray(88) = "2"
                Me.TextBox53.Text = DataArray(88)
                If DataArray(89) <> " " Then
                    If DataArray(89) = "ON" Then
                        Me.CheckBox26.Checked = True
                    Else : Me.CheckBox26.Checked = False
                    End If
                Else
                    Me.CheckBox26.Checked = False
                End If
                ' ToolStripMenuItem22 is checked if either box is checked; it is not unchecked
                ' here.
                If Me.CheckBox25.Checked Or Me.CheckBox26.Checked Then Me.ToolStripMenuItem22.Checked = True
                If DataArray(90) = " " Then DataArray(90) = "0.1"
                Me.TextBox54.Text = DataArray(90)
                If DataArray(91) <> " " Then
                    If DataArray(91) = "ON" Then
                        Me.CheckBox27.Checked = True
                        Me.ToolStripMenuItem30.Checked = True
                    Else : Me.CheckBox27.Checked = False
                        Me.ToolStripMenuItem30.Checked = False
                    End If
                Else
                    Me.CheckBox27.Checked = False
                    Me.ToolStripMenuItem30.Checked = False
                End If
                If DataArray(92) = " " Then DataArray(92) = "0.5"
                Me.TextBox55.Text = DataArray(92)

                ' The space default is written into entry 93 first so the tests below select
                ' RadioButton26; a value matching none of the four leaves every radio button as it
                ' was.
                If DataArray(93) = " " Then DataArray(93) = "AVE"
                If DataArray(93) = "AVE" Then Me.RadioButton26.Checked = True
                If DataArray(93) = "RC" Then Me.RadioButton27.Checked = True
                If DataArray(93) = "Sav." Then Me.RadioButton28.Checked = True
                If DataArray(93) = "DIFF." Then Me.RadioButton29.Checked = True

                ' Entry 94 is the vertical position of TextBox42, and Button13's label then
                ' follows whether that top is positive.
                If DataArray(94) = " " Then
                    TextBox42.Top = 200
                Else
                    TextBox42.Top = Val(DataArray(94))
                End If
                If TextBox42.Top > 0 Then Button13.Text = "X" Else Button13.Text = "!"
                If DataArray(95) = " " Then
                    Me.TextBox60.Text = "18"
                Else
                    Me.TextBox60.Text = DataArray(95)
                End If
                If DataArray(96) = " " Then
                    Me.TextBox61.Text = "2.5"
                Else
                    Me.TextBox61.Text = DataArray(96)
                End If
                If DataArray(97) = " " Then
                    Me.TextBox62.Text = "1.5"
                Else
                    Me.TextBox62.Text = DataArray(97)
                End If
                If DataArray(98) <> " " And DataArray(98) = "ON" Then
                    CheckBox31.Checked = True
                Else
                    CheckBox31.Checked = False
                End If
                If DataArray(99) = " " Then
                    Me.TextBox63.Text = "16"
                Else
                    Me.TextBox63.Text = DataArray(99)
                End If
                ' Entries 100 to 106 store enabled states as the text of CStr, "True" or "False";
                ' "False" or a space disables the matching text boxes and any other value enables
                ' them.
                If DataArray(100) = " " Or DataArray(100) = CStr(False) Then
                    Me.TextBox4.Enabled = False
                    Me.TextBox5.Enabled = False
                    Me.TextBox6.Enabled = False
                Else
                    Me.TextBox4.Enabled = True
                    Me.TextBox5.Enabled = True
                    Me.TextBox6.Enabled = True
                End If
                If DataArray(101) = " " Or DataArray(101) = CStr(False) Then
                    Me.TextBox7.Enabled = False
                    Me.TextBox8.Enabled = False
                    Me.TextBox9.Enabled = False
                Else
                    Me.TextBox7.Enabled = True
                    Me.TextBox8.Enabled = True
                    Me.TextBox9.Enabled = True
                End If
                If DataArray(102) = " " Or DataArray(102) = CStr(False) Then
                    Me.TextBox28.Enabled = False
                    Me.TextBox60.Enabled = False
                Else
                    Me.TextBox28.Enabled = True
                    Me.TextBox60.Enabled = True
                End If
                If DataArray(103) = " " Or DataArray(103) = CStr(False) Then
                    Me.TextBox29.Enabled = False
                    Me.TextBox61.Enabled = False
                Else
                    Me.TextBox29.Enabled = True
                    Me.TextBox61.Enabled = True
                End If
                If DataArray(104) = " " Or DataArray(104) = CStr(False) Then
                    Me.TextBox30.Enabled = False
                    Me.TextBox62.Enabled = False
                Else
                    Me.TextBox30.Enabled = True
                    Me.TextBox62.Enabled = True
                End If
                If DataArray(105) = " " Or DataArray(105) = CStr(False) Then
                    Me.TextBox63.Enabled = False
                Else
                    Me.TextBox63.Enabled = True
                End If

                If DataArray(106) = " " Or DataArray(106) = CStr(False) Then
                    Me.TextBox18.Enabled = False
                    Me.TextBox19.Enabled = False
                    Me.TextBox20.Enabled = False
                Else
                    Me.TextBox18.Enabled = True
                    Me.TextBox19.Enabled = True
                    Me.TextBox20.Enabled = True
                End If
                ' Entries 107 and 108 are applied only when not a space.
                If DataArray(107) <> " " Then TextBox67.Text = DataArray(107)
                If DataArray(108) <> " " Then TextBox68.Text = DataArray(108)

                If DataArray(109) <> " " And DataArray(109) = "ON" Then
                    Me.CheckBox33.Checked = True
                Else
                    Me.CheckBox33.Checked = False
                End If

                ' Modes from entries 84, 110, 111 and 114 each add a line to strMsg for the
                ' message shown after loading.
                If DataArray(110) <> " " And DataArray(110) = "ON" Then
                    ReceveOnlyToolStripMenuItem.Checked = True
                    strMsg = strMsg & "In Receive Only Mode" & vbCrLf
                Else
                    ReceveOnlyToolStripMenuItem.Checked = False
                End If
                If DataArray(111) <> " " And DataArray(111) = "ON" Then
                    RefrectionInBackingBToolStripMenuItem.Checked = True
                    strMsg = strMsg & "Include refrection from backing" & vbCrLf
                Else
                    RefrectionInBackingBToolStripMenuItem.Checked = False

                End If

                ' Entries 112 onward follow the same pattern: a space falls back to the default in
                ' the Else branch, and check boxes paired with menu items are set together.
                If DataArray(112) <> " " Then
                    TextBox69.Text = DataArray(112)
                Else
                    TextBox69.Text = "-0.20"
                End If
                If DataArray(113) <> " " Then
                    TextBox70.Text = DataArray(113)
                Else
                    TextBox70.Text = "0.20"
                End If

                If DataArray(114) <> " " And DataArray(114) = "ON" Then
                    CheckBox34.Checked = True
                    ToolStripMenuItem31.Checked = True
                    strMsg = strMsg & "Include Current Limit" & vbCrLf
                Else
                    ToolStripMenuItem31.Checked = False
                    CheckBox34.Checked = False
                End If

                If DataArray(115) <> " " And DataArray(115) = "ON" Then
                    CheckBox35.Checked = True
                Else
                    CheckBox35.Checked = False
                End If
                ' Called after CheckBox35 has been set from entry 115, so it runs with the loaded
                ' state.
                CheckBox35Changed() 'Temp latest
                If DataArray(116) <> " " And DataArray(116) = "ON" Then
                    CheckBox36.Checked = True
                Else
                    CheckBox36.Checked = False
                End If
                If DataArray(117) <> " " And DataArray(117) = "ON" Then
                    ToolStripMenuItem32.Checked = True
                Else
                    ToolStripMenuItem32.Checked = False
                End If
                If DataArray(118) <> " " Then
                    TextBox71.Text = DataArray(118)
                Else
                    TextBox71.Text = "0.2"
                End If
                If DataArray(119) <> " " And DataArray(119) = "ON" Then
                    CheckBox37.Checked = True
                    ToolStripMenuItem33.Checked = True
                Else
                    CheckBox37.Checked = False
                    ToolStripMenuItem33.Checked = False
                End If


                If DataArray(120) <> " " And DataArray(120) = "ON" Then
                    CheckBox38.Checked = True
                    ToolStripMenuItem34.Checked = True
                Else
                    CheckBox38.Checked = False
                    ToolStripMenuItem34.Checked = False
                End If

                If DataArray(121) <> " " And DataArray(121) = "ON" Then
                    CheckBox39.Checked = True
                    ToolStripMenuItem35.Checked = True
                Else
                    CheckBox39.Checked = False
                    ToolStripMenuItem35.Checked = False
                End If

                If DataArray(122) <> " " Then
                    TextBox72.Text = DataArray(122)
                Else
                    TextBox72.Text = "0.8"
                End If

                If DataArray(123) <> " " Then
                    TextBox73.Text = DataArray(123)
                Else
                    TextBox73.Text = "0.0"
                End If

                If DataArray(124) <> " " And DataArray(124) = "ON" Then
                    CheckBox40.Checked = True
                    ToolStripMenuItem36.Checked = True
                Else
                    CheckBox40.Checked = False
                    ToolStripMenuItem36.Checked = False
                End If
                If DataArray(125) <> " " Then
                    TextBox74.Text = DataArray(125)
                Else
                    TextBox74.Text = "0.25"
                End If

                If DataArray(126) <> " " Then
                    TextBox56.Text = DataArray(126)
                Else
                    TextBox56.Text = "0.05"
                End If

                If DataArray(127) <> " " And DataArray(127) = "ON" Then
                    CheckBox30.Checked = True
                    ToolStripMenuItem39.Checked = True
                Else
                    CheckBox30.Checked = False
                    ToolStripMenuItem39.Checked = False
                End If
                If DataArray(128) <> " " And DataArray(128) = "ON" Then
                    CheckBox42.Checked = True
                    ToolStripMenuItem40.Checked = True
                Else
                    CheckBox42.Checked = False
                    ToolStripMenuItem40.Checked = False
                End If
                If DataArray(129) <> " " Then
                    TextBox76.Text = DataArray(129)
                Else
                    TextBox76.Text = "0.1"
                End If
                If DataArray(130) <> " " Then
                    TextBox78.Text = DataArray(130)
                Else
                    TextBox78.Text = "1"
                End If
                If DataArray(131) <> " " And DataArray(131) = "ON" Then
                    CheckBox43.Checked = True
                Else
                    CheckBox43.Checked = False
                End If
                If DataArray(132) <> " " And DataArray(132) = "ON" Then
                    CheckBox44.Checked = True
                Else
                    CheckBox44.Checked = False
                End If
                If DataArray(133) <> " " And DataArray(133) = "ON" Then
                    CheckBox45.Checked = True
                    ToolStripMenuItem26.Checked = True
                Else
                    CheckBox45.Checked = False
                    ToolStripMenuItem26.Checked = False
                End If
                If DataArray(134) <> " " Then
                    TextBox77.Text = DataArray(134)
                Else
                    TextBox77.Text = "12"
                End If
                If DataArray(135) <> " " Then
                    TextBox79.Text = DataArray(135)
                Else
                    TextBox79.Text = "1"
                End If
                If DataArray(136) <> " " Then
                    TextBox81.Text = DataArray(136)
                Else
                    TextBox81.Text = "1"
                End If
                If DataArray(137) <> " " Then
                    TextBox59.Text = DataArray(137)
                Else
                    TextBox59.Text = "5"
                End If
                If DataArray(138) <> " " And DataArray(138) = "ON" Then
                    CheckBox46.Checked = True
                    ToolStripMenuItem41.Checked = True
                Else
                    CheckBox46.Checked = False
                    ToolStripMenuItem41.Checked = False
                End If
                If DataArray(139) <> " " And DataArray(139) = "ON" Then
                    CheckBox47.Checked = True
                    ToolStripMenuItem43.Checked = True
                Else
                    CheckBox47.Checked = False
                    ToolStripMenuItem43.Checked = False
                End If
                If DataArray(140) <> " " Then
                    TextBox82.Text = DataArray(140)
                Else
                    TextBox82.Text = "0.70"
                End If
                If DataArray(141) <> " " Then
                    TextBox83.Text = DataArray(141)
                Else
                    TextBox83.Text = "0.80"
                End If
                If DataArray(142) <> " " And DataArray(142) = "ON" Then
                    CheckBox41.Checked = True
                    ToolStripMenuItem38.Checked = True
                Else
                    CheckBox41.Checked = False
                    ToolStripMenuItem38.Checked = False
                End If
                ' The collected mode lines are shown only when at least one mode was found.
                If bStartUpFlg And strMsg <> "" Then
                    MsgBox("Start width :" & vbCrLf & strMsg, MsgBoxStyle.Information, "Caution")
                End If
                ' Refresh redraws the form with the loaded settings before the control script
                ' runs.
                Me.Refresh()
                If aa <> "" Then Call DoControlScript(aa)
                bStartUpFlg = False
                ' Marks the computed source settings as available and clears ExtFileLoaded, the
                ' reverse of what the pulser branches set.
                bSourceConditionAvailable = True
                ExtFileLoaded = False
            End If

        ElseIf Index = "PULSER" Then
            '------------------------------------------------------------------
            ' Wave from oscilloscope
            '------------------------------------------------------------------
            DataArray(0) = Mid(bb, 1, InStr(bb, vbCr) - 1)
            ' The first line, up to its carriage return, must start with the first ten characters
            ' of the pulser signature.
            If Mid(DataArray(0), 1, 10) <> Mid("Pulser Wave Data File =", 1, 10) Then
                MessageBox.Show("ファイルのタイプが異なります。", "注意", MessageBoxButtons.OK)
            Else
                ' Reads four header lines, keeping the text after the first comma where there is
                ' one: entry 1 is samples per file wave, entry 2 the number of waves, and entry 3
                ' either the first sample or non-numeric text. Each step cuts at the line feed.
                For DataIndex = 0 To 3
                    aa = Mid(bb, 1, InStr(bb, vbCr) - 1)
                    If InStr(aa, ",") <> 0 Then aa = Mid(aa, InStr(aa, ",") + 1)
                    DataArray(DataIndex) = aa
                    bb = Mid(bb, InStr(bb, vbLf) + 1)

                Next
                ' Fewer waves than Width asks to continue; OK lets the last sample be repeated
                ' below, and Cancel ends the load.
                If Val(DataArray(2)) < Val(TextBox15.Text) Then
                    If MessageBox.Show("Less numver of waves!" & Chr(13) & "Extend last data", "Caution", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then GoTo lineEnd
                End If
                bStartUpFlg = True 'to warning data limit
                Dim iWaveResol As Integer = Val(DataArray(1))
                Dim iDataTotal As Integer = iWaveResol * Val(DataArray(2))
                Dim iStart As Integer
                ' When header entry 3 is numeric it is sample 0 and reading starts at index 1.
                If IsNumeric(DataArray(3)) = True Then
                    iStart = 1
                    XXX(0) = Val(DataArray(3))
                Else
                    iStart = 0
                End If
                ' Each data line is read as the text after a comma up to the carriage return; the
                ' cursor then jumps past the next comma, which lies on the following line.
                bb = Mid(bb, InStr(bb, ",") + 1)
                For DataIndex = iStart To iDataTotal - 1
                    aa = Mid(bb, 1, InStr(bb, vbCr) - 1)
                    XXX(DataIndex) = Val(aa)
                    bb = Mid(bb, InStr(bb, ",") + 1)          '移動
                Next
                ' Subtracts sample 0 so the wave starts at zero. XXX(0) is cleared only after the
                ' loop because the loop reads it.
                For DataIndex = 1 To iDataTotal - 1
                    XXX(DataIndex) -= XXX(0)
                Next
                XXX(0) = 0.0#
                ' Resamples into XEXT over NoOfDataOfOneWave × Width points. Where the file index
                ' reaches iDataTotal, past the samples read, the last file sample is repeated.
                For DataIndex = 0 To CInt(NoOfDataOfOneWave) * Val(TextBox15.Text) - 1
                    ' Example: 100 samples per file wave, 50 points per wave, 2 waves (iDataTotal
                    ' 200) and Width 3. Point k reads sample 2k, so point 99 reads sample 198;
                    ' from point 100 the index reaches 200 and sample 199 is repeated through
                    ' point 149.
                    If CInt(DataIndex * iWaveResol / CInt(NoOfDataOfOneWave)) >= iDataTotal Then '#+20120703
                        XEXT(DataIndex) = XXX(iDataTotal - 1) '#+20120703
                    Else
                        XEXT(DataIndex) = XXX(DataIndex * iWaveResol / CInt(NoOfDataOfOneWave))
                    End If
                Next
                ' The file wave now replaces the computed source: RadioButton6 selects it and
                ' bSourceConditionAvailable is cleared.
                ExtFileLoaded = True
                Me.RadioButton6.Checked = True
                bSourceConditionAvailable = False
                bStartUpFlg = False 'to warning data limit
            End If

        ElseIf Index = "PULSERA" Then
            '------------------------------------------------------------------
            ' Wave from oscilloscope with offset
            '------------------------------------------------------------------
            DataArray(0) = Mid(bb, 1, InStr(bb, ",") - 1)
            ' Rejects the file unless the first field before a comma is "x-axis".
            If Mid(DataArray(0), 1, 7) <> Mid("x-axis", 1, 7) Then
                MessageBox.Show("File type error", "Caution", MessageBoxButtons.OK)
            Else
                ' Keeps two header lines, the text after a comma, in DataArray; this branch does
                ' not use them further.
                For DataIndex = 0 To 1
                    aa = Mid(bb, 1, InStr(bb, vbLf) - 1)
                    If InStr(aa, ",") <> 0 Then aa = Mid(aa, InStr(aa, ",") + 1)
                    DataArray(DataIndex) = aa
                    bb = Mid(bb, InStr(bb, vbLf) + 1)

                Next
                ' The answer is "start point,resolution,wave number". For the default "10,128,4":
                ' iOffset is 10, iResol 128, and the remainder "4" has no comma, so InStr gives 0
                ' and Mid from position 1 yields 4. Cancel leaves aa empty and skips the load.
                aa = InputBox("Please input 'start point' 'resolution' and 'wave number'", "caution", "10,128,4")
                If aa <> "" Then
                    bStartUpFlg = True 'to warning data limit
                    Dim iOffset, iResol, iWaveNumber As Integer
                    iOffset = Val(Mid(aa, 1, InStr(aa, ",") - 1)) 'Offset
                    aa = Mid(aa, InStr(aa, ",") + 1)
                    iResol = Val(Mid(aa, 1, InStr(aa, ",") - 1)) 'resolition : min,max
                    aa = Mid(aa, InStr(aa, ",") + 1)
                    iWaveNumber = Val(Mid(aa, InStr(aa, ",") + 1))
                    ' Moves past the first comma, then skips iOffset data lines, one comma each.
                    bb = Mid(bb, InStr(bb, ",") + 1)
                    For DataIndex = 0 To iOffset - 1
                        aa = Mid(bb, 1, InStr(bb, vbLf) - 1)
                        bb = Mid(bb, InStr(bb, ",") + 1)          '移動
                    Next
                    ' Reads iResol × iWaveNumber samples, 512 for the default answer.
                    For DataIndex = 0 To iWaveNumber * iResol - 1
                        aa = Mid(bb, 1, InStr(bb, vbLf) - 1)
                        XXX(DataIndex) = Val(aa)
                        bb = Mid(bb, InStr(bb, ",") + 1)          '移動
                    Next
                    ' The first NoOfDataOfOneWave × Delay points, Delay coming from TextBox25, all
                    ' hold sample 0 as a flat lead-in before the waves.
                    For DataIndex = 0 To CInt(NoOfDataOfOneWave) * Val(TextBox25.Text) - 1
                        XEXT(DataIndex) = XXX(0)
                    Next
                    Dim iHoldStart As Integer
                    ' Counted in NoOfDataOfOneWave like the loop below: where the resampled waves
                    ' end, and from there on the last sample read, XXX(iResol × iWaveNumber − 1), is repeated.
                    iHoldStart = CInt(NoOfDataOfOneWave) * (iWaveNumber + Val(TextBox25.Text)) - 1
                    ' Example with 64 points per wave, Delay 1, resolution 128 and 4 waves:
                    ' iHoldStart is 319; points 64 to 318 read sample (k − 64) × 2, up to 508;
                    ' from 319 to the end of Width sample 511 is held.
                    For DataIndex = CInt(NoOfDataOfOneWave) * Val(TextBox25.Text) To CInt(NoOfDataOfOneWave) * Val(TextBox15.Text) - 1
                        If DataIndex >= iHoldStart Then
                            XEXT(DataIndex) = XXX(iResol * iWaveNumber - 1)
                        Else
                            XEXT(DataIndex) = XXX((DataIndex - CInt(NoOfDataOfOneWave) * Val(TextBox25.Text)) * iResol / CInt(NoOfDataOfOneWave))
                        End If
                    Next


                    ' As in the pulser branch, the file wave is selected and the computed source
                    ' is marked unavailable.
                    ExtFileLoaded = True
                    Me.RadioButton6.Checked = True
                    bSourceConditionAvailable = False
                    bStartUpFlg = False 'to warning data limit
                End If
            End If
        End If
' Normal ends and validation exits arrive here; this path resets the cursor and returns without
' calling CalcAndDisp.
lineEnd: Me.Cursor = Cursors.Default
        Exit Sub
' Reports the error number, source and description, resets the cursor, then calls CalcAndDisp with
' whatever state was set before the failure.
lineError: If Err.Number <> 0 Then
            aa = "Error # " & Str(Err.Number) & " was generated by " _
                  & Err.Source & vbCrLf & Err.Description
            MsgBox(aa, MsgBoxStyle.Information, "Error")
        End If
        Me.Cursor = Cursors.Default
        CalcAndDisp()
    End Sub

End Class
