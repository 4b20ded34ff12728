Imports System.IO.Ports 'シリアル通信に必要
Imports System.Threading 'UI スレッドのコントロールに必要
Imports System.Text.RegularExpressions '追加

Partial Public Class Form1
    Inherits Form

    '共通スクリプトの実行（2015.12.03追加）
    Sub DoControlScript(sContScript As String)
        ' Script format is a run of "Name:Value," records. Names are trimmed and compared
        ' case-sensitively, and an unknown name is ignored.
        Dim sName As String = ""
        Dim sValue As String = ""

        ' Held True for the whole script. There is no Try block, so an exception from a record or
        ' a called routine leaves it True.
        bStartUpFlg = True

        ' Line breaks are removed rather than used as separators, so a record may span several
        ' lines, and a name or value split by a break is joined back together. sName is only
        ' scratch here, but its last contents reach the END check below.
        Do While (InStr(sContScript, vbCr) <> 0)
            sName = Mid(sContScript, 1, InStr(sContScript, vbCr) - 1)
            sContScript = sName + Mid(sContScript, InStr(sContScript, vbCr) + 1)
        Loop
        Do While (InStr(sContScript, vbLf) <> 0)
            sName = Mid(sContScript, 1, InStr(sContScript, vbLf) - 1)
            sContScript = sName + Mid(sContScript, InStr(sContScript, vbLf) + 1)
        Loop

        Do While (InStr(sContScript, vbCrLf) <> 0)
            sName = Mid(sContScript, 1, InStr(sContScript, vbCrLf) - 1)
            sContScript = sName + Mid(sContScript, InStr(sContScript, vbCrLf) + 1)
        Loop

        ' Records are split on the first colon and the next comma, so "Tau:0.5,Wait:2," gives name
        ' "Tau" and value "0.5", leaving "Wait:2,". Text after the last comma is never read. A
        ' record with no colon before its comma is read as a name with an empty value.
        Do While (InStr(sContScript, ",") <> 0)
            ' sName still holds the previous record's name here, so an END record stops the loop
            ' before the next record is read. The check is case-insensitive, unlike every other
            ' name below.
            If ((StrConv(Trim(sName), VbStrConv.Uppercase) = "END") Or StrConv(Trim(sName), VbStrConv.Uppercase) = "END:") Then Exit Do

            If InStr(Mid(sContScript, 1, InStr(sContScript, ",")), ":") = 0 Then sContScript = Replace(sContScript, ",", ":,", 1, 1)
            sName = Mid(sContScript, 1, InStr(sContScript, ":") - 1)
            sContScript = Mid(sContScript, InStr(sContScript, ":") + 1)

            sValue = Mid(sContScript, 1, InStr(sContScript, ",") - 1)
            sContScript = Mid(sContScript, InStr(sContScript, ",") + 1)

            ' The flag is dropped only for the length of this calculation and restored so the
            ' following records run with it set again.
            If (Trim(sName) = "CalcAndDisp" AndAlso Trim(sValue) = "ON") Then ''測定開始ボタン(動作用）
                bStartUpFlg = False
                CalcAndDisp()
                bStartUpFlg = True
            End If
            If (Trim(sName) = "NoComment") Then
                If Trim(sValue) = "ON" Then CheckBox5.Checked = True Else CheckBox5.Checked = False
            End If

            ' Matched by prefix. The ninth character is passed as the level, so "AutoGain3:ON,"
            ' calls AutoGain("3"), and a bare "AutoGain" passes an empty string. AutoGain is
            ' called for OFF as well as ON.
            If (Mid(Trim(sName), 1, 8) = "AutoGain") Then
                If Trim(sValue) = "ON" Then CheckBox2.Checked = True Else CheckBox2.Checked = False
                AutoGain(Mid(Trim(sName), 9, 1)) 'Autoゲインのレベルの設定
            End If

            If (Trim(sName) = "FFTLink") Then
                If Trim(sValue) = "ON" Then CheckBox20.Checked = True Else CheckBox20.Checked = False
            End If

            If (Trim(sName) = "Add") Then
                If Trim(sValue) = "ON" Then
                    CheckBox14.Checked = True
                    ' Only ON sets iADDnum. OFF unchecks the box but leaves iADDnum as it was.
                    iADDnum = 1 'Add処理を行うというフラグ	
                Else
                    CheckBox14.Checked = False
                End If
            End If

            ' A mismatched name leaves the box alone, while any value other than exactly "ON",
            ' including "on", clears it.
            If (Trim(sName) = "ATT") Then If Trim(sValue) = "ON" Then CheckBox13.Checked = True Else CheckBox13.Checked = False

            If (Trim(sName) = "Dfrt") Then
                If Trim(sValue) = "ON" Then CheckBox17.Checked = True Else CheckBox17.Checked = False
            End If

            If (Trim(sName) = "IdealDamper") Then If Trim(sValue) = "ON" Then CheckBox1.Checked = True Else CheckBox1.Checked = False

            If (Trim(sName) = "IdealDamper2") Then If Trim(sValue) = "ON" Then CheckBox19.Checked = True Else CheckBox19.Checked = False

            If (Trim(sName) = "IdealDamper2") Then If Trim(sValue) = "ON" Then CheckBox19.Checked = True Else CheckBox19.Checked = False
            If (Trim(sName) = "X") Then If Trim(sValue) = "ON" Then CheckBox16.Checked = True Else CheckBox16.Checked = False
            If (Trim(sName) = "Delay/Coup") Then If Trim(sValue) = "ON" Then CheckBox10.Checked = True Else CheckBox10.Checked = False
            If (Trim(sName) = "DiffX") Then If Trim(sValue) = "ON" Then CheckBox6.Checked = True Else CheckBox6.Checked = False
            If (Trim(sName) = "DiffD") Then If Trim(sValue) = "ON" Then CheckBox7.Checked = True Else CheckBox7.Checked = False
            If (Trim(sName) = "DiffC") Then If Trim(sValue) = "ON" Then CheckBox8.Checked = True Else CheckBox8.Checked = False
            If (Trim(sName) = "ABS") Then If Trim(sValue) = "ON" Then CheckBox11.Checked = True Else CheckBox11.Checked = False
            If (Trim(sName) = "LOG/LIN") Then If Trim(sValue) = "ON" Then CheckBox9.Checked = True Else CheckBox9.Checked = False
            If (Trim(sName) = "FFT") Then If Trim(sValue) = "ON" Then CheckBox4.Checked = True Else CheckBox4.Checked = False
            If (Trim(sName) = "vs") Then If Trim(sValue) = "ON" Then CheckBox12.Checked = True Else CheckBox12.Checked = False

            If (Trim(sName) = "Use2nd") Then If Trim(sValue) = "ON" Then CheckBox31.Checked = True Else CheckBox31.Checked = False
            If (Trim(sName) = "AddBackT") Then If Trim(sValue) = "ON" Then CheckBox32.Checked = True Else CheckBox32.Checked = False
            If (Trim(sName) = "AddBackR") Then If Trim(sValue) = "ON" Then CheckBox42.Checked = True Else CheckBox42.Checked = False
            If (Trim(sName) = "UseElectrode") Then If Trim(sValue) = "ON" Then CheckBox45.Checked = True Else CheckBox45.Checked = False
            If (Trim(sName) = "Toff") Then If Trim(sValue) = "ON" Then CheckBox33.Checked = True Else CheckBox33.Checked = False

            If (Trim(sName) = "SourceAsRec") Then If Trim(sValue) = "ON" Then CheckBox22.Checked = True Else CheckBox22.Checked = False
            If (Trim(sName) = "QualityF") Then If Trim(sValue) = "ON" Then CheckBox30.Checked = True Else CheckBox30.Checked = False

            If (Trim(sName) = "PoisonT") Then If Trim(sValue) = "ON" Then CheckBox44.Checked = True Else CheckBox44.Checked = False
            If (Trim(sName) = "XtaslDist") Then If Trim(sValue) = "ON" Then CheckBox41.Checked = True Else CheckBox41.Checked = False
            If (Trim(sName) = "PoisonR") Then If Trim(sValue) = "ON" Then CheckBox43.Checked = True Else CheckBox43.Checked = False
            If (Trim(sName) = "UseCableT") Then If Trim(sValue) = "ON" Then CheckBox28.Checked = True Else CheckBox28.Checked = False
            If (Trim(sName) = "UseCableR") Then If Trim(sValue) = "ON" Then CheckBox29.Checked = True Else CheckBox29.Checked = False

            If (Trim(sName) = "CurrentLimit") Then If Trim(sValue) = "ON" Then CheckBox34.Checked = True Else CheckBox34.Checked = False
            If (Trim(sName) = "DrvDuty") Then If Trim(sValue) = "ON" Then CheckBox40.Checked = True Else CheckBox40.Checked = False
            If (Trim(sName) = "AbsorbKB") Then If Trim(sValue) = "ON" Then CheckBox39.Checked = True Else CheckBox39.Checked = False
            If (Trim(sName) = "OverShoot") Then If Trim(sValue) = "ON" Then CheckBox38.Checked = True Else CheckBox38.Checked = False
            If (Trim(sName) = "SourceInteg") Then If Trim(sValue) = "ON" Then CheckBox37.Checked = True Else CheckBox37.Checked = False

            If (Trim(sName) = "UseZo*Co2") Then If Trim(sValue) = "ON" Then CheckBox46.Checked = True Else CheckBox46.Checked = False

            ' Values are copied to the text boxes untrimmed, so spaces around the value end up in
            ' the box.
            If (Trim(sName) = "ATT1") Then TextBox38.Text = sValue
            If (Trim(sName) = "ATT2") Then TextBox39.Text = sValue

            If (Trim(sName) = "ATT%") Then TextBox41.Text = sValue
            If (Trim(sName) = "Duty") Then TextBox37.Text = sValue
            If (Trim(sName) = "Zoff") Then TextBox24.Text = sValue
            If (Trim(sName) = "tr") Then TextBox31.Text = sValue
            If (Trim(sName) = "Zofft") Then TextBox32.Text = sValue
            If (Trim(sName) = "Zo*Co") Then TextBox13.Text = sValue
            If (Trim(sName) = "Zo*Co2") Then TextBox59.Text = sValue
            If (Trim(sName) = "Co*Zin") Then TextBox14.Text = sValue

            If (Trim(sName) = "N") Then TextBox17.Text = sValue
            If (Trim(sName) = "Tau") Then TextBox16.Text = sValue

            If (Trim(sName) = "Repeat") Then TextBox26.Text = sValue
            If (Trim(sName) = "DispWidth") Then TextBox15.Text = sValue
            If (Trim(sName) = "LageScale") Then TextBox27.Text = sValue

            If (Trim(sName) = "Delay") Then TextBox25.Text = sValue

            If (Trim(sName) = "DamperVelo") Then TextBox18.Text = sValue
            If (Trim(sName) = "DamperZ") Then TextBox19.Text = sValue
            If (Trim(sName) = "DamperZ2") Then TextBox63.Text = sValue
            If (Trim(sName) = "DamperTh") Then TextBox20.Text = sValue
            If (Trim(sName) = "DamperTh2") Then TextBox78.Text = sValue

            If (Trim(sName) = "XtalVelo") Then TextBox1.Text = sValue
            If (Trim(sName) = "XtalZ") Then TextBox2.Text = sValue
            If (Trim(sName) = "XtalZ2") Then TextBox60.Text = sValue
            If (Trim(sName) = "XtalTh") Then TextBox3.Text = sValue
            If (Trim(sName) = "XtalTh2") Then TextBox28.Text = sValue

            If (Trim(sName) = "DelayVelo") Then TextBox6.Text = sValue
            If (Trim(sName) = "DelayZ") Then TextBox5.Text = sValue
            If (Trim(sName) = "DelayZ2") Then TextBox61.Text = sValue
            If (Trim(sName) = "DelayTh") Then TextBox4.Text = sValue
            If (Trim(sName) = "DelayTh2") Then TextBox29.Text = sValue

            If (Trim(sName) = "CouplantVelo") Then TextBox9.Text = sValue
            If (Trim(sName) = "CouplantZ") Then TextBox8.Text = sValue
            If (Trim(sName) = "CouplantZ2") Then TextBox62.Text = sValue
            If (Trim(sName) = "CouplantTh") Then TextBox7.Text = sValue
            If (Trim(sName) = "CouplantTh2") Then TextBox30.Text = sValue

            If (Trim(sName) = "ObjectVelo") Then TextBox12.Text = sValue
            If (Trim(sName) = "ObjectZ") Then TextBox11.Text = sValue
            If (Trim(sName) = "ObjectTh") Then TextBox10.Text = sValue

            If (Trim(sName) = "MatRatio") Then TextBox44.Text = sValue
            If (Trim(sName) = "Shift2nd") Then TextBox45.Text = sValue

            If (Trim(sName) = "ElectTh") Then TextBox67.Text = sValue
            If (Trim(sName) = "ElectZ") Then TextBox68.Text = sValue

            If (Trim(sName) = "ElectTh2") Then TextBox79.Text = sValue
            If (Trim(sName) = "ElectZ2") Then TextBox77.Text = sValue

            If (Trim(sName) = "Qfactor") Then TextBox56.Text = sValue

            If (Trim(sName) = "VelDistT") Then TextBox64.Text = sValue
            If (Trim(sName) = "VelDistR") Then TextBox76.Text = sValue
            If (Trim(sName) = "VelDistX") Then TextBox75.Text = sValue

            If (Trim(sName) = "CableTI") Then TextBox46.Text = sValue
            If (Trim(sName) = "CableTO") Then TextBox47.Text = sValue
            If (Trim(sName) = "CableTL") Then TextBox48.Text = sValue

            If (Trim(sName) = "CableRI") Then TextBox51.Text = sValue
            If (Trim(sName) = "CableRO") Then TextBox50.Text = sValue
            If (Trim(sName) = "CableRL") Then TextBox49.Text = sValue

            If (Trim(sName) = "StrtSatulation") Then TextBox69.Text = sValue
            If (Trim(sName) = "SatulationPeek") Then TextBox70.Text = sValue

            If (Trim(sName) = "DrvDutyTerm") Then TextBox74.Text = sValue
            If (Trim(sName) = "DrvDutyTimeConst") Then TextBox81.Text = sValue

            If (Trim(sName) = "OverShootVal") Then TextBox80.Text = sValue
            If (Trim(sName) = "AbsorbPos") Then TextBox72.Text = sValue
            If (Trim(sName) = "AbsorbNeg") Then TextBox73.Text = sValue


            ' Only ON acts. OFF leaves the current radio selection unchanged; another name in the
            ' same list has to be sent to move it.
            If ((Trim(sName) = "Binom") And (Trim(sValue) = "ON")) Then RadioButton20.Checked = True
            If ((Trim(sName) = "StdDist") And (Trim(sValue) = "ON")) Then RadioButton17.Checked = True
            If ((Trim(sName) = "Boltmann") And (Trim(sValue) = "ON")) Then RadioButton19.Checked = True
            If ((Trim(sName) = "Boltmann2") And (Trim(sValue) = "ON")) Then RadioButton21.Checked = True
            If ((Trim(sName) = "Poisson") And (Trim(sValue) = "ON")) Then RadioButton18.Checked = True

            If ((Trim(sName) = "UseAll") And (Trim(sValue) = "ON")) Then RadioButton7.Checked = True
            If ((Trim(sName) = "UseDelay") And (Trim(sValue) = "ON")) Then RadioButton8.Checked = True
            If ((Trim(sName) = "NotUse") And (Trim(sValue) = "ON")) Then RadioButton9.Checked = True

            If ((Trim(sName) = "Step") And (Trim(sValue) = "ON")) Then RadioButton4.Checked = True
            If ((Trim(sName) = "Sqrt") And (Trim(sValue) = "ON")) Then RadioButton3.Checked = True
            If ((Trim(sName) = "Cos") And (Trim(sValue) = "ON")) Then RadioButton2.Checked = True
            If ((Trim(sName) = "Sin") And (Trim(sValue) = "ON")) Then RadioButton14.Checked = True
            If ((Trim(sName) = "Burst") And (Trim(sValue) = "ON")) Then RadioButton5.Checked = True
            If ((Trim(sName) = "+-") And (Trim(sValue) = "ON")) Then RadioButton22.Checked = True
            If ((Trim(sName) = "ExpSin") And (Trim(sValue) = "ON")) Then RadioButton10.Checked = True
            If ((Trim(sName) = "Gauss") And (Trim(sValue) = "ON")) Then RadioButton11.Checked = True
            If ((Trim(sName) = "Chirp") And (Trim(sValue) = "ON")) Then RadioButton13.Checked = True
            If ((Trim(sName) = "CSin") And (Trim(sValue) = "ON")) Then RadioButton12.Checked = True
            If ((Trim(sName) = "White") And (Trim(sValue) = "ON")) Then RadioButton15.Checked = True
            If ((Trim(sName) = "Pink") And (Trim(sValue) = "ON")) Then RadioButton16.Checked = True
            If ((Trim(sName) = "Ext") And (Trim(sValue) = "ON")) Then RadioButton6.Checked = True

            If ((Trim(sName) = "IdealCondition") And (Trim(sValue) = "ON")) Then IdealCondition()
            If ((Trim(sName) = "bestZ") And (Trim(sValue) = "ON")) Then bestZ()
            If ((Trim(sName) = "ZvsPeek") And (Trim(sValue) = "ON")) Then ZvsPeek()
            If ((Trim(sName) = "ThvsPeek") And (Trim(sValue) = "ON")) Then ThvsPeek()

            ' Only waits strictly between 0.1 and 9.9 seconds. Values of 0.1, 10 or text are
            ' skipped without notice.
            If ((Trim(sName) = "Wait") And (Val(Trim(sValue)) > 0.1) And (Val(Trim(sValue)) < 9.9)) Then
                Delay_s(Val(Trim(sValue)))
            End If

            If ((Trim(sName) = "DisplayGraphs") And (Trim(sValue) = "ON")) Then DisplayGraphs()

        Loop

        ' Reached after END, after the last comma, or immediately for a script without commas.
        bStartUpFlg = False 'スタートアップフラグOFF


    End Sub


End Class
