' Applies a control script, a string of Name:Value records separated by commas, to Form1's check
' boxes, text boxes and radio buttons, and runs some of the form's calculation and display
' methods. DoControlScript first removes every CR and LF, then takes records in order until no
' comma is left or an END record has been read. Each trimmed name is compared with a fixed set of
' names: a match checks or clears a box, copies the value into a text box, selects a radio button,
' or calls a form method. Records run in script order, so values set by earlier records are
' already in their boxes when a later action record such as CalcAndDisp or bestZ runs. The
' form-level bStartUpFlg stays True for the whole run, except during a CalcAndDisp call.
Imports System.IO.Ports 'シリアル通信に必要
Imports System.Threading 'UI スレッドのコントロールに必要
Imports System.Text.RegularExpressions '追加

Partial Public Class Form1
    Inherits Form

    '共通スクリプトの実行（2015.12.03追加）
    Sub DoControlScript(sContScript As String)
        ' Holds the current record's name, and is tested at the top of the next pass for END. It
        ' is also used as scratch space while line breaks are removed.
        Dim sLine As String = ""
        ' Holds the current record's value, the text between the colon and the comma. Text boxes
        ' receive it untrimmed.
        Dim sItemName As String = ""

        ' Stays set while records are applied. It is cleared only around CalcAndDisp and again
        ' once the loop ends.
        bStartUpFlg = True

        ' Each pass joins the text before the first CR to the text after it, so every CR is
        ' removed. Records can therefore span lines, and a break inside a name disappears: "Ta" CR
        ' "u:1," becomes "Tau:1,".
        Do While (InStr(sContScript, vbCr) <> 0)
            sLine = Mid(sContScript, 1, InStr(sContScript, vbCr) - 1)
            sContScript = sLine + Mid(sContScript, InStr(sContScript, vbCr) + 1)
        Loop
        ' Removes every LF the same way. A script can then mix CR, LF and CRLF line ends freely.
        Do While (InStr(sContScript, vbLf) <> 0)
            sLine = Mid(sContScript, 1, InStr(sContScript, vbLf) - 1)
            sContScript = sLine + Mid(sContScript, InStr(sContScript, vbLf) + 1)
        Loop

        Do While (InStr(sContScript, vbCrLf) <> 0)
            sLine = Mid(sContScript, 1, InStr(sContScript, vbCrLf) - 1)
            sContScript = sLine + Mid(sContScript, InStr(sContScript, vbCrLf) + 1)
        Loop

        ' Records are split on the first colon and the next comma, so "Tau:0.5,Wait:2," gives name
        ' "Tau" and value "0.5", leaving "Wait:2,". Text after the last comma is never read. A
        ' record with no colon before its comma is read as a name with an empty value.
        Do While (InStr(sContScript, ",") <> 0)
            ' Tests the name parsed on the previous pass. An END record is therefore read, matches
            ' no handler, and the loop stops before the record after it: "Tau:1,END,Wait:2," sets
            ' Tau and never waits. The test is trimmed and ignores case. On the first pass sLine
            ' still holds the text before the last line break removed above.
            If ((StrConv(Trim(sLine), VbStrConv.Uppercase) = "END") Or StrConv(Trim(sLine), VbStrConv.Uppercase) = "END:") Then Exit Do

            ' Inserting a colon just before the first comma keeps the colon cut and the comma cut
            ' on the same record. Without it, the colon search below would reach into a later
            ' record, and the two would be read as one record.
            If InStr(Mid(sContScript, 1, InStr(sContScript, ",")), ":") = 0 Then sContScript = Replace(sContScript, ",", ":,", 1, 1)
            sLine = Mid(sContScript, 1, InStr(sContScript, ":") - 1)
            sContScript = Mid(sContScript, InStr(sContScript, ":") + 1)

            sItemName = Mid(sContScript, 1, InStr(sContScript, ",") - 1)
            sContScript = Mid(sContScript, InStr(sContScript, ",") + 1)

            ' The flag is False only while CalcAndDisp runs, then set back so later records see it
            ' set again. Any value other than exactly ON skips the call.
            If (Trim(sLine) = "CalcAndDisp" AndAlso Trim(sItemName) = "ON") Then ''測定開始ボタン(動作用）
                bStartUpFlg = False
                CalcAndDisp()
                bStartUpFlg = True
            End If
            If (Trim(sLine) = "NoComment") Then
                If Trim(sItemName) = "ON" Then CheckBox5.Checked = True Else CheckBox5.Checked = False
            End If

            ' Matched by prefix, not by whole name. The ninth character of the name is passed to
            ' AutoGain as the level: "AutoGain3:ON," checks the box and calls AutoGain("3").
            ' AutoGain is called for OFF too, and plain "AutoGain" passes an empty string.
            If (Mid(Trim(sLine), 1, 8) = "AutoGain") Then
                If Trim(sItemName) = "ON" Then CheckBox2.Checked = True Else CheckBox2.Checked = False
                AutoGain(Mid(Trim(sLine), 9, 1)) 'Autoゲインのレベルの設定
            End If

            If (Trim(sLine) = "FFTLink") Then
                If Trim(sItemName) = "ON" Then CheckBox20.Checked = True Else CheckBox20.Checked = False
            End If

            ' ON sets iADDnum to 1, but OFF only clears the box and leaves iADDnum unchanged.
            If (Trim(sLine) = "Add") Then
                If Trim(sItemName) = "ON" Then
                    CheckBox14.Checked = True
                    iADDnum = 1 'Add処理を行うというフラグ	
                Else
                    CheckBox14.Checked = False
                End If
            End If

            ' A mismatched name leaves the box alone, while any value other than exactly "ON",
            ' including "on", clears it.
            If (Trim(sLine) = "ATT") Then If Trim(sItemName) = "ON" Then CheckBox13.Checked = True Else CheckBox13.Checked = False

            If (Trim(sLine) = "Dfrt") Then
                If Trim(sItemName) = "ON" Then CheckBox17.Checked = True Else CheckBox17.Checked = False
            End If

            If (Trim(sLine) = "IdealDamper") Then If Trim(sItemName) = "ON" Then CheckBox1.Checked = True Else CheckBox1.Checked = False

            If (Trim(sLine) = "IdealDamper2") Then If Trim(sItemName) = "ON" Then CheckBox19.Checked = True Else CheckBox19.Checked = False

            If (Trim(sLine) = "IdealDamper2") Then If Trim(sItemName) = "ON" Then CheckBox19.Checked = True Else CheckBox19.Checked = False
            If (Trim(sLine) = "X") Then If Trim(sItemName) = "ON" Then CheckBox16.Checked = True Else CheckBox16.Checked = False
            If (Trim(sLine) = "Delay/Coup") Then If Trim(sItemName) = "ON" Then CheckBox10.Checked = True Else CheckBox10.Checked = False
            If (Trim(sLine) = "DiffX") Then If Trim(sItemName) = "ON" Then CheckBox6.Checked = True Else CheckBox6.Checked = False
            If (Trim(sLine) = "DiffD") Then If Trim(sItemName) = "ON" Then CheckBox7.Checked = True Else CheckBox7.Checked = False
            If (Trim(sLine) = "DiffC") Then If Trim(sItemName) = "ON" Then CheckBox8.Checked = True Else CheckBox8.Checked = False
            If (Trim(sLine) = "ABS") Then If Trim(sItemName) = "ON" Then CheckBox11.Checked = True Else CheckBox11.Checked = False
            If (Trim(sLine) = "LOG/LIN") Then If Trim(sItemName) = "ON" Then CheckBox9.Checked = True Else CheckBox9.Checked = False
            If (Trim(sLine) = "FFT") Then If Trim(sItemName) = "ON" Then CheckBox4.Checked = True Else CheckBox4.Checked = False
            If (Trim(sLine) = "vs") Then If Trim(sItemName) = "ON" Then CheckBox12.Checked = True Else CheckBox12.Checked = False

            ' As with every record here, the trimmed name must match exactly, including case. A
            ' record named "use2nd" is read and ignored without notice.
            If (Trim(sLine) = "Use2nd") Then If Trim(sItemName) = "ON" Then CheckBox31.Checked = True Else CheckBox31.Checked = False
            If (Trim(sLine) = "AddBackT") Then If Trim(sItemName) = "ON" Then CheckBox32.Checked = True Else CheckBox32.Checked = False
            If (Trim(sLine) = "AddBackR") Then If Trim(sItemName) = "ON" Then CheckBox42.Checked = True Else CheckBox42.Checked = False
            If (Trim(sLine) = "UseElectrode") Then If Trim(sItemName) = "ON" Then CheckBox45.Checked = True Else CheckBox45.Checked = False
            If (Trim(sLine) = "Toff") Then If Trim(sItemName) = "ON" Then CheckBox33.Checked = True Else CheckBox33.Checked = False

            If (Trim(sLine) = "SourceAsRec") Then If Trim(sItemName) = "ON" Then CheckBox22.Checked = True Else CheckBox22.Checked = False
            If (Trim(sLine) = "QualityF") Then If Trim(sItemName) = "ON" Then CheckBox30.Checked = True Else CheckBox30.Checked = False

            If (Trim(sLine) = "PoisonT") Then If Trim(sItemName) = "ON" Then CheckBox44.Checked = True Else CheckBox44.Checked = False
            If (Trim(sLine) = "XtaslDist") Then If Trim(sItemName) = "ON" Then CheckBox41.Checked = True Else CheckBox41.Checked = False
            If (Trim(sLine) = "PoisonR") Then If Trim(sItemName) = "ON" Then CheckBox43.Checked = True Else CheckBox43.Checked = False
            If (Trim(sLine) = "UseCableT") Then If Trim(sItemName) = "ON" Then CheckBox28.Checked = True Else CheckBox28.Checked = False
            If (Trim(sLine) = "UseCableR") Then If Trim(sItemName) = "ON" Then CheckBox29.Checked = True Else CheckBox29.Checked = False

            If (Trim(sLine) = "CurrentLimit") Then If Trim(sItemName) = "ON" Then CheckBox34.Checked = True Else CheckBox34.Checked = False
            If (Trim(sLine) = "DrvDuty") Then If Trim(sItemName) = "ON" Then CheckBox40.Checked = True Else CheckBox40.Checked = False
            If (Trim(sLine) = "AbsorbKB") Then If Trim(sItemName) = "ON" Then CheckBox39.Checked = True Else CheckBox39.Checked = False
            If (Trim(sLine) = "OverShoot") Then If Trim(sItemName) = "ON" Then CheckBox38.Checked = True Else CheckBox38.Checked = False
            If (Trim(sLine) = "SourceInteg") Then If Trim(sItemName) = "ON" Then CheckBox37.Checked = True Else CheckBox37.Checked = False

            ' Whole-name matching keeps "UseZo*Co2", which sets a check box, apart from "Zo*Co2",
            ' which fills a text box.
            If (Trim(sLine) = "UseZo*Co2") Then If Trim(sItemName) = "ON" Then CheckBox46.Checked = True Else CheckBox46.Checked = False

            ' The raw value goes into the box with no number check and its spaces kept. "ATT1: 3
            ' ," stores " 3 ", and an empty value blanks the box.
            If (Trim(sLine) = "ATT1") Then TextBox38.Text = sItemName
            If (Trim(sLine) = "ATT2") Then TextBox39.Text = sItemName

            If (Trim(sLine) = "ATT%") Then TextBox41.Text = sItemName
            If (Trim(sLine) = "Duty") Then TextBox37.Text = sItemName
            If (Trim(sLine) = "Zoff") Then TextBox24.Text = sItemName
            If (Trim(sLine) = "tr") Then TextBox31.Text = sItemName
            If (Trim(sLine) = "Zofft") Then TextBox32.Text = sItemName
            If (Trim(sLine) = "Zo*Co") Then TextBox13.Text = sItemName
            If (Trim(sLine) = "Zo*Co2") Then TextBox59.Text = sItemName
            If (Trim(sLine) = "Co*Zin") Then TextBox14.Text = sItemName

            If (Trim(sLine) = "N") Then TextBox17.Text = sItemName
            If (Trim(sLine) = "Tau") Then TextBox16.Text = sItemName

            If (Trim(sLine) = "Repeat") Then TextBox26.Text = sItemName
            If (Trim(sLine) = "DispWidth") Then TextBox15.Text = sItemName
            If (Trim(sLine) = "LageScale") Then TextBox27.Text = sItemName

            If (Trim(sLine) = "Delay") Then TextBox25.Text = sItemName

            If (Trim(sLine) = "DamperVelo") Then TextBox18.Text = sItemName
            ' "DamperZ" and "DamperZ2" are separate names because matching compares the whole
            ' name. Each fills only its own box.
            If (Trim(sLine) = "DamperZ") Then TextBox19.Text = sItemName
            If (Trim(sLine) = "DamperZ2") Then TextBox63.Text = sItemName
            If (Trim(sLine) = "DamperTh") Then TextBox20.Text = sItemName
            If (Trim(sLine) = "DamperTh2") Then TextBox78.Text = sItemName

            If (Trim(sLine) = "XtalVelo") Then TextBox1.Text = sItemName
            If (Trim(sLine) = "XtalZ") Then TextBox2.Text = sItemName
            If (Trim(sLine) = "XtalZ2") Then TextBox60.Text = sItemName
            If (Trim(sLine) = "XtalTh") Then TextBox3.Text = sItemName
            If (Trim(sLine) = "XtalTh2") Then TextBox28.Text = sItemName

            If (Trim(sLine) = "DelayVelo") Then TextBox6.Text = sItemName
            If (Trim(sLine) = "DelayZ") Then TextBox5.Text = sItemName
            If (Trim(sLine) = "DelayZ2") Then TextBox61.Text = sItemName
            If (Trim(sLine) = "DelayTh") Then TextBox4.Text = sItemName
            If (Trim(sLine) = "DelayTh2") Then TextBox29.Text = sItemName

            If (Trim(sLine) = "CouplantVelo") Then TextBox9.Text = sItemName
            If (Trim(sLine) = "CouplantZ") Then TextBox8.Text = sItemName
            If (Trim(sLine) = "CouplantZ2") Then TextBox62.Text = sItemName
            If (Trim(sLine) = "CouplantTh") Then TextBox7.Text = sItemName
            If (Trim(sLine) = "CouplantTh2") Then TextBox30.Text = sItemName

            If (Trim(sLine) = "ObjectVelo") Then TextBox12.Text = sItemName
            If (Trim(sLine) = "ObjectZ") Then TextBox11.Text = sItemName
            If (Trim(sLine) = "ObjectTh") Then TextBox10.Text = sItemName

            If (Trim(sLine) = "MatRatio") Then TextBox44.Text = sItemName
            If (Trim(sLine) = "Shift2nd") Then TextBox45.Text = sItemName

            If (Trim(sLine) = "ElectTh") Then TextBox67.Text = sItemName
            If (Trim(sLine) = "ElectZ") Then TextBox68.Text = sItemName

            If (Trim(sLine) = "ElectTh2") Then TextBox79.Text = sItemName
            If (Trim(sLine) = "ElectZ2") Then TextBox77.Text = sItemName

            If (Trim(sLine) = "Qfactor") Then TextBox56.Text = sItemName

            If (Trim(sLine) = "VelDistT") Then TextBox64.Text = sItemName
            If (Trim(sLine) = "VelDistR") Then TextBox76.Text = sItemName
            If (Trim(sLine) = "VelDistX") Then TextBox75.Text = sItemName

            If (Trim(sLine) = "CableTI") Then TextBox46.Text = sItemName
            If (Trim(sLine) = "CableTO") Then TextBox47.Text = sItemName
            If (Trim(sLine) = "CableTL") Then TextBox48.Text = sItemName

            If (Trim(sLine) = "CableRI") Then TextBox51.Text = sItemName
            If (Trim(sLine) = "CableRO") Then TextBox50.Text = sItemName
            If (Trim(sLine) = "CableRL") Then TextBox49.Text = sItemName

            If (Trim(sLine) = "StrtSatulation") Then TextBox69.Text = sItemName
            If (Trim(sLine) = "SatulationPeek") Then TextBox70.Text = sItemName

            If (Trim(sLine) = "DrvDutyTerm") Then TextBox74.Text = sItemName
            If (Trim(sLine) = "DrvDutyTimeConst") Then TextBox81.Text = sItemName

            If (Trim(sLine) = "OverShootVal") Then TextBox80.Text = sItemName
            If (Trim(sLine) = "AbsorbPos") Then TextBox72.Text = sItemName
            If (Trim(sLine) = "AbsorbNeg") Then TextBox73.Text = sItemName


            ' Only the value ON acts here. Any other value leaves the radio button as it was, so a
            ' choice can be made but never cleared by a script.
            If ((Trim(sLine) = "Binom") And (Trim(sItemName) = "ON")) Then RadioButton20.Checked = True
            If ((Trim(sLine) = "StdDist") And (Trim(sItemName) = "ON")) Then RadioButton17.Checked = True
            If ((Trim(sLine) = "Boltmann") And (Trim(sItemName) = "ON")) Then RadioButton19.Checked = True
            If ((Trim(sLine) = "Boltmann2") And (Trim(sItemName) = "ON")) Then RadioButton21.Checked = True
            If ((Trim(sLine) = "Poisson") And (Trim(sItemName) = "ON")) Then RadioButton18.Checked = True

            If ((Trim(sLine) = "UseAll") And (Trim(sItemName) = "ON")) Then RadioButton7.Checked = True
            If ((Trim(sLine) = "UseDelay") And (Trim(sItemName) = "ON")) Then RadioButton8.Checked = True
            If ((Trim(sLine) = "NotUse") And (Trim(sItemName) = "ON")) Then RadioButton9.Checked = True

            If ((Trim(sLine) = "Step") And (Trim(sItemName) = "ON")) Then RadioButton4.Checked = True
            If ((Trim(sLine) = "Sqrt") And (Trim(sItemName) = "ON")) Then RadioButton3.Checked = True
            If ((Trim(sLine) = "Cos") And (Trim(sItemName) = "ON")) Then RadioButton2.Checked = True
            If ((Trim(sLine) = "Sin") And (Trim(sItemName) = "ON")) Then RadioButton14.Checked = True
            If ((Trim(sLine) = "Burst") And (Trim(sItemName) = "ON")) Then RadioButton5.Checked = True
            If ((Trim(sLine) = "+-") And (Trim(sItemName) = "ON")) Then RadioButton22.Checked = True
            If ((Trim(sLine) = "ExpSin") And (Trim(sItemName) = "ON")) Then RadioButton10.Checked = True
            If ((Trim(sLine) = "Gauss") And (Trim(sItemName) = "ON")) Then RadioButton11.Checked = True
            If ((Trim(sLine) = "Chirp") And (Trim(sItemName) = "ON")) Then RadioButton13.Checked = True
            If ((Trim(sLine) = "CSin") And (Trim(sItemName) = "ON")) Then RadioButton12.Checked = True
            If ((Trim(sLine) = "White") And (Trim(sItemName) = "ON")) Then RadioButton15.Checked = True
            If ((Trim(sLine) = "Pink") And (Trim(sItemName) = "ON")) Then RadioButton16.Checked = True
            If ((Trim(sLine) = "Ext") And (Trim(sItemName) = "ON")) Then RadioButton6.Checked = True

            ' These run at once, with the text boxes holding whatever earlier records in the
            ' script set. Put value records before the action that should use them, for example
            ' "Tau:0.5,bestZ:ON,".
            If ((Trim(sLine) = "IdealCondition") And (Trim(sItemName) = "ON")) Then IdealCondition()
            If ((Trim(sLine) = "bestZ") And (Trim(sItemName) = "ON")) Then bestZ()
            If ((Trim(sLine) = "ZvsPeek") And (Trim(sItemName) = "ON")) Then ZvsPeek()
            If ((Trim(sLine) = "ThvsPeek") And (Trim(sItemName) = "ON")) Then ThvsPeek()

            ' Only waits strictly between 0.1 and 9.9 seconds. Values of 0.1, 10 or text are
            ' skipped without notice.
            If ((Trim(sLine) = "Wait") And (Val(Trim(sItemName)) > 0.1) And (Val(Trim(sItemName)) < 9.9)) Then
                ' Val reads the leading number, so "2.5s" waits 2.5 seconds. The script does not
                ' move on until Delay_s returns.
                Delay_s(Val(Trim(sItemName)))
            End If

            If ((Trim(sLine) = "DisplayGraphs") And (Trim(sItemName) = "ON")) Then DisplayGraphs()

        Loop

        ' Reached only when the loop ends normally, either by running out of commas or after END.
        ' If a called method throws, the exception leaves this method with the flag still True.
        bStartUpFlg = False 'スタートアップフラグOFF


    End Sub


End Class
