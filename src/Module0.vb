''' <summary>
''' Holds the program's shared helpers and its startup routine. The text helpers turn typed values
''' into numbers: they expand metric prefixes, evaluate a single arithmetic operator, and step
''' values up or down for arrow keys, page keys and mouse-wheel notches, clamped to a range. The
''' signal helpers filter Double arrays in place or into a second array. main picks an access code
''' from sLicenseType, then either counts down a usage file or calls CheckLicense, which decodes
''' license.lic, checks its fields against this machine and rewrites it with a new key. The result
''' decides whether Form1 or LicMngr runs.
''' </summary>
Module Module0
    Public AccessCode As String
    Public Const MeCopyright As String = " (C)Example Sound Works Co.,Ltd."
    Public sLicenseType As String = "FreeLicense"
    Public isTestMsgBox As Boolean = False
    Public isDebug As Boolean = False
    Public AccessCodeAuthorize As String = "ACCESS_CODE_AUTHORIZE_PLACEHOLDER"
    Public AccessCodeJapanese As String = "ACCESS_CODE_JAPANESE_PLACEHOLDER"
    Public AccessCodeEnglish As String = "ACCESS_CODE_ENGLISH_PLACEHOLDER"
    Public AccessCodeFree As String = "ACCESS_CODE_FREE_PLACEHOLDER"
    ''' <summary>
    ''' Returns the value with its prefix multiplied out as text, for example "4.7k" gives " 4700",
    ''' because Str puts a leading space before non-negative numbers. Text with no recognised
    ''' prefix, or with no usable number, comes back unchanged.
    ''' </summary>
    Public Function ConvertMetricPrefix(ByVal s As String) As String
        'メートル法接頭語"d""c""m""μ""u""n""p""f"、"a""z","y","da","h","k","M","G","T","P","E","Z","Y"を掛けた通常表示に変換
        Dim temp As String
        Dim PrefixFactor As Double
        Dim NumberPart As String
        ' The first letter that appears anywhere in s, checked in this order, wins. That is why
        ' "da" must be tested before "d". InStr here is case-sensitive, so "m" means 0.001 and "M"
        ' means 1000000. For "10pF", p is found and F is ignored, giving 10 times 1E-12.
        If InStr(s, "da") > 0 Then
            PrefixFactor = 10
            ' Val reads only the leading numeric text and returns a Double, which is stored as
            ' text. A bare prefix such as "k" therefore yields "0" and finally " 0".
            NumberPart = Val(Mid(s, 1, InStr(s, "da") - 1))
        ElseIf InStr(s, "d") > 0 Then
            PrefixFactor = 0.1
            NumberPart = Val(Mid(s, 1, InStr(s, "d") - 1))
        ElseIf InStr(s, "c") > 0 Then
            PrefixFactor = 0.01
            NumberPart = Val(Mid(s, 1, InStr(s, "c") - 1))
        ElseIf InStr(s, "m") > 0 Then
            PrefixFactor = 0.001
            NumberPart = Val(Mid(s, 1, InStr(s, "m") - 1))
        ElseIf InStr(s, "μ") > 0 Then
            PrefixFactor = 0.000001
            NumberPart = Val(Mid(s, 1, InStr(s, "μ") - 1))
        ElseIf InStr(s, "u") > 0 Then
            PrefixFactor = 0.000001
            NumberPart = Val(Mid(s, 1, InStr(s, "u") - 1))
        ElseIf InStr(s, "n") > 0 Then
            PrefixFactor = 0.000000001
            NumberPart = Val(Mid(s, 1, InStr(s, "n") - 1))
        ElseIf InStr(s, "p") > 0 Then
            PrefixFactor = 0.000000000001
            NumberPart = Val(Mid(s, 1, InStr(s, "p") - 1))
        ElseIf InStr(s, "f") > 0 Then
            PrefixFactor = 0.000000000000001
            NumberPart = Val(Mid(s, 1, InStr(s, "f") - 1))
        ElseIf InStr(s, "a") > 0 Then
            PrefixFactor = 0.000000000000000001
            NumberPart = Val(Mid(s, 1, InStr(s, "a") - 1))
        ElseIf InStr(s, "z") > 0 Then
            PrefixFactor = 1.0E-21
            NumberPart = Val(Mid(s, 1, InStr(s, "z") - 1))
        ElseIf InStr(s, "y") > 0 Then
            PrefixFactor = 1.0E-24
            NumberPart = Val(Mid(s, 1, InStr(s, "y") - 1))
        ElseIf InStr(s, "h") > 0 Then
            PrefixFactor = 100
            NumberPart = Val(Mid(s, 1, InStr(s, "h") - 1))
        ElseIf InStr(s, "k") > 0 Then
            PrefixFactor = 1000
            NumberPart = Val(Mid(s, 1, InStr(s, "k") - 1))
        ElseIf InStr(s, "M") > 0 Then
            PrefixFactor = 1000000
            NumberPart = Val(Mid(s, 1, InStr(s, "M") - 1))
        ElseIf InStr(s, "G") > 0 Then
            PrefixFactor = 1000000000
            NumberPart = Val(Mid(s, 1, InStr(s, "G") - 1))
        ElseIf InStr(s, "T") > 0 Then
            PrefixFactor = 1.0E+12
            NumberPart = Val(Mid(s, 1, InStr(s, "T") - 1))
        ElseIf InStr(s, "P") > 0 Then
            PrefixFactor = 1.0E+15
            NumberPart = Val(Mid(s, 1, InStr(s, "P") - 1))
        ElseIf InStr(s, "E") > 0 Then
            PrefixFactor = 1.0E+18
            NumberPart = Val(Mid(s, 1, InStr(s, "E") - 1))
        ElseIf InStr(s, "Z") > 0 Then
            PrefixFactor = 1.0E+21
            NumberPart = Val(Mid(s, 1, InStr(s, "Z") - 1))
        ElseIf InStr(s, "Y") > 0 Then
            PrefixFactor = 1.0E+24
            NumberPart = Val(Mid(s, 1, InStr(s, "Y") - 1))
        Else
            PrefixFactor = 1
            ' With no prefix letter, the whole string must itself be numeric. Otherwise IsNumeric
            ' fails below and s is returned as it is, for example "1/0".
            NumberPart = s
        End If
        If IsNumeric(NumberPart) Then
            temp = Str(PrefixFactor * Val(NumberPart))
        Else
            temp = s
        End If
        ConvertMetricPrefix = temp
    End Function
    ''' <summary>
    ''' Evaluates at most one operator, looked for in the order +, -, *, /, and splits s at its
    ''' first occurrence. Each side goes through ConvertMetricPrefix, so "1k+2k" gives " 3000". An
    ''' expression such as "1+2*3" splits at + and its right side "2*3" is not numeric.
    ''' </summary>
    Public Function ArithmeticCalString(ByVal s As String) As String
        '　"+""-" "*""/"を含む式を計算後、返す
        Dim temp As String
        Dim sLeft As String
        Dim sRight As String
        Dim sAnswer As String
        ' + - * /　の数字を求める
        If InStr(s, "+") > 0 Then
            '文字列に＋がある
            sLeft = ConvertMetricPrefix(Mid(s, 1, InStr(s, "+") - 1))
            sRight = ConvertMetricPrefix(Mid(s, InStr(s, "+") + 1))
            ' When a side is not numeric, the whole string is passed to ConvertMetricPrefix
            ' instead. For "-5" the left side is empty, so IsNumeric fails and the fallback
            ' returns the negative number itself.
            If IsNumeric(sLeft) And IsNumeric(sRight) Then
                sAnswer = Str(Val(sLeft) + Val(sRight))
            Else
                sAnswer = ConvertMetricPrefix(s)
            End If
        ElseIf InStr(s, "-") > 0 Then
            '文字列に-がある
            sLeft = ConvertMetricPrefix(Mid(s, 1, InStr(s, "-") - 1))
            sRight = ConvertMetricPrefix(Mid(s, InStr(s, "-") + 1))
            If IsNumeric(sLeft) And IsNumeric(sRight) Then
                sAnswer = Str(Val(sLeft) - Val(sRight))
            Else
                sAnswer = ConvertMetricPrefix(s)
            End If
        ElseIf InStr(s, "*") > 0 Then
            '文字列に*がある
            sLeft = ConvertMetricPrefix(Mid(s, 1, InStr(s, "*") - 1))
            sRight = ConvertMetricPrefix(Mid(s, InStr(s, "*") + 1))
            If IsNumeric(sLeft) And IsNumeric(sRight) Then
                sAnswer = Str(Val(sLeft) * Val(sRight))
            Else
                sAnswer = ConvertMetricPrefix(s)
            End If
        ElseIf InStr(s, "/") > 0 Then
            '文字列に/がある
            sLeft = ConvertMetricPrefix(Mid(s, 1, InStr(s, "/") - 1))
            sRight = ConvertMetricPrefix(Mid(s, InStr(s, "/") + 1))
            ' A zero divisor also takes the fallback. "1/0" has no prefix letter and is not
            ' numeric, so it comes back unchanged instead of raising an error.
            If IsNumeric(sLeft) And IsNumeric(sRight) And Val(sRight) <> 0 Then
                sAnswer = Str(Val(sLeft) / Val(sRight))
            Else
                sAnswer = ConvertMetricPrefix(s)
            End If
        Else
            ' Text without any operator is returned as given, so prefixes are expanded only when
            ' an operator is present.
            sAnswer = s
        End If
        ArithmeticCalString = sAnswer
    End Function
    ''' <summary>
    ''' First-order low-pass: y(n) = RCfactor*y(n-1) + (1-RCfactor)*x(n), started with y(0)=x(0).
    ''' With RCfactor 0.5 and x = 0,1,1 the output is 0, 0.5, 0.75. Both arrays need at least
    ''' iDataNo elements and at least one, because y(0) is always written.
    ''' </summary>
    Public Sub CalcRCfilter(ByVal RCfactor As Double, ByVal iDataNo As Integer,
                             ByRef x() As Double, ByRef y() As Double)
        'RCフィルター計算
        '入力：　x(0)-x(iDataNo-1)　RCfactor:フィルター定数　
        '出力：　y(0)-y(iDataNo-1)
        Dim isamp As Long 'サンプル数
        y(0) = x(0)
        For isamp = 1 To iDataNo - 1
            ' x(isamp) and y(isamp-1) are both read before y(isamp) is stored, so the same array
            ' may be passed as x and y.
            y(isamp) = RCfactor * y(isamp - 1) + (1 - RCfactor) * x(isamp)
        Next isamp
    End Sub
    ''' <summary>
    ''' The expression reduces to y(n) = RCfactor*(y(n-1) + x(n) - x(n-1)), a first-order high-pass.
    ''' With RCfactor 0.5 and x = 0,1,1 the output is 0, 0.5, 0.25, so a step decays toward zero.
    ''' </summary>
    Public Sub CalcCRfilter(ByVal RCfactor As Double, ByVal iDataNo As Integer,
                             ByRef x() As Double, ByRef y() As Double)
        'CRフィルター計算
        '入力：　x(0)-x(iDataNo-1)　RCfactor:フィルター定数　
        '出力：　y(0)-y(iDataNo-1)
        Dim isamp As Long 'サンプル数
        y(0) = x(0)
        For isamp = 1 To iDataNo - 1
            ' x(isamp-1) is read after y(isamp-1) has been written, so passing one array as both x
            ' and y would feed filtered values back in as input.
            y(isamp) = x(isamp) - RCfactor * (x(isamp - 1) - y(isamp - 1)) - (1 - RCfactor) * x(isamp)
        Next isamp
    End Sub
    ''' <summary>
    ''' Convolves Data(0..iWaveLength) in place with the first RCfactor taps of h. Samples before
    ''' index 0 count as zero. Each result is the weighted sum divided by both the tap count and the
    ''' tap sum. h needs RCfactor entries, and Data needs index iWaveLength.
    ''' </summary>
    Public Sub CalcFIRfilter(ByVal RCfactor As Integer, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, ByRef Data() As Double, ByVal h() As Double)
        'FIRフィルター（長さ＝RCfactor）
        '入力：　Data()　RCfactor:フィルター定数　
        '出力：　Data()
        Dim n As Long, i As Long, j As Long
        Dim Acc As Double

        'ゲイン補正用  ここから（ゲイン補正用＝hの和）
        Dim Ghn As Double
        ' Ghn is the sum of the taps. If the taps sum to zero, the Double division below gives
        ' infinity or NaN rather than an error.
        For n = 0 To RCfactor - 1
            Ghn = Ghn + h(n)
        Next n
        'ここまで

        For i = iWaveLength To 0 Step -1
            Acc = 0.0
            For n = 0 To RCfactor - 1
                j = i - n
                If j >= 0 Then Acc = Acc + Data(j) * h(n)
            Next n
            'ゲイン補正後（Acc / RCfactor / Ghn）した値を返す
            Data(i) = Acc / RCfactor / Ghn
        Next i
    End Sub
    ''' <summary>
    ''' Replaces Data(0..iWaveLength-1) with a scaled backward difference, then smooths it with a
    ''' trailing moving average of Avefactor points. An Avefactor of zero or less skips the
    ''' smoothing.
    ''' </summary>
    Public Sub CalcDIFFfilter(ByVal Avefactor As Integer, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, ByRef Data() As Double)
        'DIFFフィルター（長さ＝Avefactor）
        '入力：　Data()　Avefactor:フィルター定数　
        '出力：　Data()
        Dim i As Integer, j As Integer
        Dim Sum As Single

        '差分
        i = iWaveLength - 1
        Do While i >= 1
            ' The loop runs top-down so that Data(i-1) is still the raw sample. With
            ' iWaveResolution 20 the factor is 2: Data = 1,3,6 becomes 0,4,6.
            Data(i) = iWaveResolution / 10.0F * (Data(i) - Data(i - 1))   '差分　係数は iWaveResolution / 10
            i = i - 1
        Loop
        ' Index 0 has no predecessor and is set to zero.
        Data(0) = 0

        If Avefactor > 0 Then
            '移動平均
            i = iWaveLength - Avefactor
            ' The window covers Data(i-Avefactor+1..i). Going downward keeps the lower samples in
            ' the window unsmoothed. Indices above iWaveLength-Avefactor are not averaged. Sum is
            ' a Single, so the averages carry Single precision.
            Do While i >= Avefactor
                Sum = 0.0
                For j = 0 To Avefactor - 1
                    Sum = Sum + Data(i - j)
                Next j
                Data(i) = Sum / Avefactor
                i = i - 1
            Loop
            ' The first Avefactor-1 points sum fewer than Avefactor samples but still divide by
            ' Avefactor, so the start ramps in. With Avefactor 3, Data(1) becomes
            ' (Data(0)+Data(1))/3.
            i = Avefactor - 1
            Do While i >= 1
                Sum = 0.0
                For j = i To 0 Step -1
                    Sum = Sum + Data(j)
                Next j
                Data(i) = Sum / Avefactor
                i = i - 1
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Busy-waits for DelayTime seconds while calling DoEvents, so the window keeps processing
    ''' messages, which can re-enter event handlers during the wait. A zero or negative delay
    ''' returns at once.
    ''' </summary>
    Public Sub Delay_s(ByVal DelayTime As Double)
        '指定秒数、動作を停止

        Dim sTime As Double
        Dim eTime As Double
        sTime = DateAndTime.Timer
        eTime = sTime + DelayTime
        ' Timer counts seconds since midnight. If the end falls past 86400, the code first waits
        ' for Timer to wrap below the start, then waits for the reduced end. For example, a start
        ' of 86399.5 with a delay of 1 waits until Timer reaches 0.5 after midnight.
        If eTime >= 86400 Then '24時間
            eTime = eTime - 86400
            Do While DateAndTime.Timer >= sTime
                Application.DoEvents()
            Loop
            Do While eTime > DateAndTime.Timer
                Application.DoEvents()
            Loop
            Exit Sub
        End If
        eTime = sTime + DelayTime
        Do While eTime > DateAndTime.Timer
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Entry point. An sLicenseType other than the four listed leaves AccessCode unset. The startup
    ''' path depends on isDebug and on whether a Last.DDL file is in the current directory.
    ''' </summary>
    <STAThread()>
    Sub main(ByVal cmdArgs() As String)
        Dim RegMode As Integer
        'ライセンスの選択
        If sLicenseType = "AuthLicense" Then
            AccessCode = AccessCodeAuthorize
        ElseIf sLicenseType = "JpLicense" Then
            AccessCode = AccessCodeJapanese
        ElseIf sLicenseType = "EnLicense" Then
            AccessCode = AccessCodeEnglish
        ElseIf sLicenseType = "FreeLicense" Then
            AccessCode = AccessCodeFree
            MsgBox(sLicenseType & " フリー", , "情報")
        End If

        ' In normal runs, a Last.DDL file takes priority: its count is used and license.lic is not
        ' checked at all.
        If Not isDebug Then  'Not isDebug

            Dim LastDay As Integer
            Dim strLast As String
            Dim strLastCash As String = System.Environment.CurrentDirectory.ToString & "\Last.DDL"
            If System.IO.File.Exists(strLastCash) Then
                Dim sr As New System.IO.StreamReader(strLastCash,
                System.Text.Encoding.UTF8)
                '内容をすべて取得
                Dim strAllLAsUsed As String = sr.ReadToEnd()
                '閉じる
                sr.Close()
                ' Only the character code at position 9 matters. The other characters are filler,
                ' and the line break written by WriteLine sits after it. A code below 10 renames
                ' the file to Last.DDM and ends the program, so the next start falls through to
                ' CheckLicense.
                LastDay = Asc(Mid(strAllLAsUsed, 9, 1))
                If LastDay < 10 Then
                    '残りが少ない場合、キャッシュの名前を変えて終了
                    Rename(strLastCash, "Last.DDM")
                    End
                End If
                ' Writes 16 characters with codes 10 to 126 and puts the decremented count at
                ' position 9. A count of 12 is stored as 11, then 10, then 9, and the run after
                ' that stops.
                LastDay = LastDay - 1
                strLast = ""
                For c As Integer = 0 To 15
                    strLast = strLast & Chr(Int((117 * Rnd()) + 10))
                Next c
                strLast = Mid(strLast, 1, 8) & Chr(LastDay) & Mid(strLast, 10)
                '書き込む
                Dim sw As New System.IO.StreamWriter(strLastCash)
                sw.WriteLine(strLast)
                '閉じる
                sw.Close()
                Windows.Forms.Application.Run(Form1)
            Else
                ' CheckLicense returns 0 when every check passes. Any other code, including 1 for
                ' a missing file, opens LicMngr instead of Form1.
                RegMode = CheckLicense()
                If RegMode = 0 Then
                    Windows.Forms.Application.Run(Form1)
                ElseIf RegMode = 1 Then
                    Windows.Forms.Application.Run(LicMngr)
                    LicMngr.Focus()
                Else
                    Windows.Forms.Application.Run(LicMngr)
                    LicMngr.Focus()
                End If
            End If

        Else  'isDebug

            ' In debug runs, the checkbox is cleared before the check. Each outcome asks in a
            ' message box whether to run Form1 anyway.
            LicMngr.CheckBox2.Checked = False 'MACアドレスをチェックする

            RegMode = CheckLicense()
            If RegMode = 0 Then
                MsgBox("許可されたフォームform1.Show()")
                Windows.Forms.Application.Run(Form1)
            ElseIf RegMode = 1 Then
                If MsgBox("if not debug==>Me.Show()", vbYesNo) = vbYes Then
                    Windows.Forms.Application.Run(Form1)
                End If
            Else
                If MsgBox("if not debug==>END", vbYesNo) = vbYes Then
                    Windows.Forms.Application.Run(Form1)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps the Windows key codes Up 38, Down 40, PageUp 33 and PageDown 34 to small or large
    ''' steps, and clamps the result to min..max.
    ''' </summary>
    Public Function KeyUpDownChangeTextData(ByVal s As String, ByVal e As Integer,
        ByVal min As Double, ByVal max As Double, ByVal incS As Double,
        ByVal incL As Double) As String
        'PageUP PageDowmキーの処理
        '　入力　　s:文字列、　 e:キーコード　、min:最小値　、max:最大値　
        'incS:上下キー増分　　incL:ページ上下キー増分
        '  出力　 　文字列
        Dim t As Double
        ' Only the stepping keys change the text; a value being typed is left as it is.
        If e <> 38 And e <> 40 And e <> 33 And e <> 34 Then Return s
        ' Val takes the leading number of s, so non-numeric text starts from 0. With s "5", key
        ' 38, incS 1 and max 5, the sum 6 is clamped and "5" is returned.
        t = Val(s)
        If e = 38 Then t = t + incS
        If e = 40 Then t = t - incS
        If e = 33 Then t = t + incL
        If e = 34 Then t = t - incL
        If t < min Then t = min
        If t > max Then t = max
        KeyUpDownChangeTextData = Trim(Val(t))
    End Function
    ''' <summary>
    ''' Same as the overload above, but also handles Left 37 and Right 39, which step by incM.
    ''' </summary>
    Public Function KeyUpDownChangeTextData(ByVal s As String, ByVal e As Integer,
        ByVal min As Double, ByVal max As Double, ByVal incS As Double,
        ByVal incL As Double, ByVal incM As Double) As String
        'PageUP PageDowmキーの処理
        '　入力　　s:文字列、　 e:キーコード　、min:最小値　、max:最大値　
        'incS:上下キー増分　　incL:ページ上下キー増分,incM：左右キー各分
        '  出力　 　文字列
        Dim t As Double
        ' Only the stepping keys change the text; a value being typed is left as it is.
        If e <> 38 And e <> 40 And e <> 33 And e <> 34 And e <> 37 And e <> 39 Then Return s
        t = Val(s)
        If e = 38 Then t = t + incS
        If e = 40 Then t = t - incS
        If e = 33 Then t = t + incL
        If e = 34 Then t = t - incL
        If e = 37 Then t = t - incM
        If e = 39 Then t = t + incM
        If t < min Then t = min
        If t > max Then t = max
        KeyUpDownChangeTextData = Trim(Val(t))
    End Function
    ''' <summary>
    ''' Moves x along a logarithmic grid with type points per decade. An incriment of 120, one wheel
    ''' notch in MouseWheelChangeTextData's convention, moves one step. For type 12, x "1000" and
    ''' incriment 120, the result is 10^(3+1/12), about 1211.5, shown as "1.2e+03".
    ''' </summary>
    Public Function dEseriesAdjust(ByVal type As Double, ByVal x As String, ByVal incriment As Double) As String
        'E系列値の計算
        'type:E系列種類（12,24,48,96,192) x:入力eseries値　incrimnet・増分　戻り値：eseries値
        ' 2013/7/4追加符号が反対になるのに対応
        Dim tmpString As String
        Dim px As Double
        Dim minus As Boolean = False
        Dim adjustx As Double
        px = Val(x)
        ' Zero or negative inputs are raised to 1E-18 so that Log10 stays defined. Any type other
        ' than the listed five falls back to 12.
        If px < 1.0E-18 Then px = 1.0E-18
        If type <> 12 And type <> 24 And type <> 48 And type <> 96 And type <> 192 Then
            type = 12
        End If
        px = Math.Log10(px)  'log10
        px = 10 ^ (px + incriment / 120 / type)
        tmpString = Format(px, "0.00E+00")
        If Len(tmpString) = 9 Then
            tmpString = Mid(tmpString, 2)
            minus = True
        End If
        ' Takes the mantissa from the "0.00E+00" text, for example 1.21 from "1.21E+03", and the
        ' exponent from the sixth character on ("+03").
        px = Val(Mid(tmpString, 1, 4))
        adjustx = Math.Log10(px) * type
        ' Rounds the mantissa's logarithm to the nearest multiple of 1/type: log10(1.21)*12 is
        ' about 0.99, which rounds to 1. This snaps the value onto the grid 10^(k/type).
        adjustx = Math.Round(adjustx, 0) / type
        px = 10 ^ adjustx * 10 ^ (Val(Mid(tmpString, 6)))
        If minus Then px = -px
        '2011/11/14追加　変換値が小さい場合、e表記に
        If type <= 24 Then
            ' Series up to 24 are shown with one decimal, and finer series with two, both using a
            ' lowercase e.
            tmpString = Format(px, "0.0e+00")
        Else
            tmpString = Format(px, "0.00e+00")
        End If
        dEseriesAdjust = tmpString
    End Function
    ''' <summary>
    ''' The step grows with the size of the current value, which is judged before the step is added.
    ''' For one notch (e = 120), a value up to 0.003 moves by 0.001, up to 0.3 by 0.01, up to 3 by
    ''' 0.1, up to 30 by 1, up to 300 by 10, up to 3000 by 100, and beyond that by 1000.
    ''' </summary>
    Public Function MouseWheelChangeTextData(ByVal s As String, ByVal e As Double, ByVal min As Double, ByVal max As Double) As String
        'マウスホイールの処理
        '引数	s:文字列
        '	e:ホイール値	（上+120　下-120)
        '	min最小値　	max最大値
        '返り値　 文字列
        Dim t As Double
        t = Val(s)
        If Math.Abs(t) <= 0.003 Then
            t = t + (e / 120000)
        ElseIf Math.Abs(t) <= 0.03 Then
            t = t + (e / 12000)
        ElseIf Math.Abs(t) <= 0.3 Then
            t = t + (e / 12000)
            ' CLng rounds to the nearest whole number, so 0.25 plus one notch gives 0.26. The \ 1
            ' does not change the value.
            t = (CLng(t * 100) \ 1) / 100
        ElseIf Math.Abs(t) <= 3.0 Then
            t = t + (e / 1200)
            t = (CLng(t * 10) \ 1) / 10
        ElseIf Math.Abs(t) <= 30 Then
            t = t + (e / 120)
            t = CLng(t) \ 1 * 1
        ElseIf Math.Abs(t) <= 300 Then
            t = t + (e / 12)
            ' Integer division truncates to tens: 250 minus one notch gives 240.
            t = (CLng(t) \ 10) * 10
        ElseIf Math.Abs(t) <= 3000 Then
            t = t + (e / 1.2)
            t = (CLng(t) \ 10) * 10
        Else
            t = t + (e / 0.12)
            t = (CLng(t) \ 100) * 100
        End If
        If t < min Then t = min
        If t > max Then t = max
        MouseWheelChangeTextData = Trim(Val(t))
    End Function
    ''' <summary>
    ''' Builds "label,value" lines separated by CRLF, then adds network adapters as "MAC,name"
    ''' lines, drive names and types, and logical drives, and ends with "File End".
    ''' </summary>
    Public Function getPCinfos() As String
        'パソコン情報
        Dim s As String
        Dim s01 As String = "OS," & Environment.OSVersion.ToString
        s01 = s01 & vbCrLf & "Version," & Environment.Version.ToString
        s01 = s01 & vbCrLf & "User Name," & Environment.UserName.ToString
        s01 = s01 & vbCrLf & "User Interactive," & Environment.UserInteractive.ToString
        s01 = s01 & vbCrLf & "Processor Number," & Environment.ProcessorCount.ToString
        s01 = s01 & vbCrLf & "Computer Name," & Environment.MachineName.ToString
        s01 = s01 & vbCrLf & "System Root," & Environment.SystemDirectory.ToString
        ' TickCount is in milliseconds, and dividing by 3,600,000 gives hours. The text is cut to
        ' five characters, so 5,400,000 ms reads "1.5".
        s01 = s01 & vbCrLf & "Run Time," & Mid(Environment.TickCount / (60 * 1000 * 60), 1, 5) & ",Hours"
        s01 = s01 & vbCrLf & "NetBIOS name," & Environment.MachineName.ToString
        s01 = s01 & vbCrLf & "Current Directory," & Environment.CurrentDirectory.ToString
        s01 = s01 & vbCrLf & "User Domain Name," & Environment.UserDomainName.ToString
        s01 = s01 & vbCrLf & "Working Set(byte)," & Format(Environment.WorkingSet, "0,000,000")

        'MACアドレス
        Dim ob As Object      '概要：MACアドレス取得用オブジェクト
        Dim sRetVal As String '概要：MACアドレス
        Dim strQuery As String = "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL"
        sRetVal = ""
        ' Uses a late-bound WMI query. Only adapters that report a MAC address are listed.
        For Each ob In GetObject("winmgmts:").ExecQuery(strQuery)
            sRetVal = sRetVal & ob.MACAddress & "," & ob.Name &
            vbCr & vbLf
        Next
        Dim info As IO.DriveInfo
        Dim sD As String = ""
        For Each info In IO.DriveInfo.GetDrives()
            Dim driveType As IO.DriveType = info.DriveType
            sD = sD & vbCrLf & info.Name & "," & driveType.ToString()
        Next
        For I As Integer = 0 To Environment.GetLogicalDrives().Length - 1
            sD = sD & vbCrLf & "Get Logical Drives," & Format(I, "0") & Environment.GetLogicalDrives()(I)
        Next I

        s = s01 & vbCrLf & "" & sRetVal & "Drive Infomation;" & sD & vbCrLf & "File End"
        getPCinfos = s
    End Function
    ''' <summary>
    ''' Finds license.lic, decodes it, splits it at "|" and checks the fields against this machine
    ''' in a fixed order. On success it rewrites the file with a new key, one use fewer, and returns
    ''' 0. Otherwise it jumps to nocheck_PC2 with a nonzero code.
    ''' </summary>
    Private Function CheckLicense() As Integer
        'ライセンスキーファイルのチェック

        'ライセンスの種類（strFileLic）チェック
        '           ユーザー名（PC1）チェック
        '           コンピュータ名（PC2）チェック
        '           使用期限（PC3）チェック
        '           アプリケーションディレクトリ（PC4）チェック
        '           使用期間（PC7）チェック
        '           MACアドレス（PC8-)チェック
        Dim strFileLic As String = "" 'ライセンスキーファイルの文字列を入れる
        Dim SourceString As String
        Dim s9(100) As String
        Dim Errorst As String = ""
        Dim Strongst As String = ""
        Dim e As Integer = 0  '戻り値
        Const MAX_NCD As Integer = 100 'コンピュータの最大数
        Dim strPCnNow(MAX_NCD) As String 'コンピュータから取得したMACアドレスを入れる
        Dim NCD As Integer 'コンピュータ数
        Dim strFilePath As String = "" 'ライセンスキーファイルのパス
        Dim strModelPath As String = System.Environment.CurrentDirectory.ToString
        Dim strDesktop As String = My.Computer.FileSystem.SpecialDirectories.Desktop

        Dim ob As Object
        Dim strQuery As String
        Dim s As String   'パソコンのMACアドレスコレクション
        Dim LicenseCount As Integer
        Dim CoincidenceString As String '作成ライセンス文字列の始まり
        Dim temporary As String
        Dim TmpKey As String
        Dim x, y As Integer
        Dim flagMAC As Boolean
        ' The free license looks only on the desktop. Other types accept either the desktop or the
        ' current directory, and the desktop copy wins when both exist.
        If sLicenseType = "FreeLicense" Then
            'ディスクトッブのライセンスキーファイルを使う
            If Not (System.IO.File.Exists(strDesktop & "\license.lic")) Then
                MsgBox(Form1.Text & vbCr & "License File Not Exist On Disktop !!", MsgBoxStyle.OkOnly, "Caution")
                e = 1
                GoTo nocheck_PC2
            End If
        Else
            If ((Not System.IO.File.Exists(strModelPath & "\license.lic")) And Not (System.IO.File.Exists(strDesktop & "\license.lic"))) Then
                MsgBox(Form1.Text & vbCr & "License File Not Exist on Disktop or Installed directory !!", MsgBoxStyle.OkOnly, "Caution")
                e = 1
                GoTo nocheck_PC2
            End If
        End If
        If System.IO.File.Exists(strDesktop & "\license.lic") Then
            'ディスクトッブのライセンスキーファイルを使う
            strFilePath = strDesktop & "\license.lic"
        Else
            'インストールされているライセンスキーファイルを使う
            strFilePath = strModelPath & "\license.lic"
        End If
        If isTestMsgBox Then MsgBox("ライセンスファイルの場所は " & strFilePath, MsgBoxStyle.Information, "デバック用表示")
        'strFileLicに内容を読み込む
        Dim sr As New System.IO.StreamReader(strFilePath,
System.Text.Encoding.UTF8)
        '内容をすべて取得
        strFileLic = sr.ReadToEnd()
        '閉じる
        sr.Close()
        If isTestMsgBox Then MsgBox("ライセンスファイルを読み込んだ", MsgBoxStyle.Information, "デバック用表示")
        Dim i1 As Integer
        Dim j1 As Integer
        Dim i2 As Integer
        Dim j2 As Integer
        Dim Strlen As Integer
        ' The file ends with two decimal digits giving the key length, and the key characters sit
        ' just before them. Everything before the key is the encoded body.
        Strlen = Val(Mid(strFileLic, Len(strFileLic) - 1))
        CoincidenceString = ""
        TmpKey = Mid(strFileLic, (Len(strFileLic) - Strlen - 1), Strlen)

        ' Each key character's code minus 12 gives one character of CoincidenceString. Those
        ' characters are read below as hex digits.
        For i1 = 1 To Len(TmpKey)
            CoincidenceString = CoincidenceString & Chr(Asc(Mid(TmpKey, i1, 1)) - 12)
        Next i1
        If isTestMsgBox Then MsgBox(" CoincidenceStringは" & vbCr & CoincidenceString, MsgBoxStyle.Information, "デバック用表示")
        'strFileLic(文字列)の文字列からライセンスを作成

        TmpKey = Mid(strFileLic, 1, (Len(strFileLic) - Strlen - 2))
        j1 = 1
        strFileLic = ""


        ' Decoding adds the cycling key digit to each body character with a code of 0 to 240. For
        ' example, code 97 with key digit 3 becomes 100. The encoder below subtracts the same
        ' digit, so reusing that digit sequence reverses it.
        For i1 = 1 To Len(TmpKey)
            i2 = Asc(Mid(TmpKey, i1, 1))
            j2 = Val("&H" & Mid(CoincidenceString, j1, 1))
            If i2 >= 0 And i2 <= 240 Then        '11110000
                i2 = i2 + j2
                If i2 > 255 Then
                    'error code error
                    MsgBox("Coincidence charactor is too large!!", MsgBoxStyle.OkOnly, "Error")
                    Exit Function
                End If
            End If
            strFileLic = strFileLic & Chr(i2)
            If isTestMsgBox Then
                If isTestMsgBox And (Len(strFileLic) Mod 50 = 0) Then MsgBox("再生文字列は" & vbCr & Str(Len(strFileLic)) & vbCr & strFileLic, MsgBoxStyle.Information, "デバック用表示")
            End If
            j1 = j1 + 1
            If j1 > Len(CoincidenceString) Then j1 = 1
        Next i1
        If isTestMsgBox Then MsgBox("再生終わり", MsgBoxStyle.Information, "デバック用表示")
        j1 = 1
        'ライセンスキーファイルを分割
        'ライセンスの種類 s9(0)
        'ユーザー名 s9(1)
        'コンピュータ名 s9(2)
        '開始日付 s9(3)
        'アプリケーションディレクトリ s9(4)
        '絶対終了日付 s9(5)
        '使用回数 s9(6)
        '使用期間 s9(7)
        'MACアドレス s9(8-)
        Array.Clear(s9, 0, 100)
        ' s9(0) is taken from sLicenseType, not from the file. Splitting starts at s9(1), so the
        ' first field in the file is the user name.
        s9(0) = sLicenseType

        If isTestMsgBox Then MsgBox("文字列長さ＝" & Str(Len(strFileLic)), MsgBoxStyle.Information, "デバック用表示")
        ' Each "|" moves on to the next slot, so an empty field leaves that slot empty. Fields
        ' from s9(8) up to the last one are MAC addresses.
        For i1 = 1 To Len(strFileLic)
            SourceString = Mid(strFileLic, i1, 1) '1文字ずつ部品に抜き出し
            Select Case SourceString
                Case "|" ' ＝分解域
                    If isTestMsgBox Then MsgBox(Str(j1) & "番目の文字列は" & vbCr & s9(j1), MsgBoxStyle.Information, "デバック用表示")
                    j1 += 1
                Case Else
                    s9(j1) = s9(j1) & SourceString
            End Select
        Next i1
        ' LicenseCount is the index of the last field, which is the number of separators plus one.
        LicenseCount = j1
        If isTestMsgBox Then MsgBox("データの数は" & vbCr & Str(j1), MsgBoxStyle.Information, "デバック用表示")
        ' Shows the decoded fields in LicMngr before any check runs, so they are visible even when
        ' a later check fails.
        LicMngr.TextBox1.Text = "User Name=" & s9(1) & vbCrLf
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "Computer Name=" & s9(2) & vbCrLf
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "Required Date=" & s9(3) & vbCrLf
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "Application Dir.=" & s9(4) & vbCrLf
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "AbsoluteLimit Date=" & s9(5) & vbCrLf
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "TimeOfUse=" & s9(6) & vbCrLf
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "Date to Limit=" & s9(7) & vbCrLf
        For i1 = 8 To LicenseCount
            LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "MAC" & Format(i1 - 6, "00=") & s9(i1) & vbCrLf
        Next
        LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & vbCrLf & vbCrLf
        ' The checks run in this order: user name (10), computer name (20), start date format (30)
        ' and term (31), absolute date format (50) and expiry (51), uses left (60), MAC (80 and
        ' up), and application directory (40). The first failure stops the checking.
        If isTestMsgBox Then MsgBox("チェックの開始", MsgBoxStyle.Information, "デバック用表示")

        'NGコード
        '0　　OK
        '1　　ライセンスファイルなし
        '10　　ユーザー名
        '20　　コンピュータ名
        '30　　時間日付
        '31　　期間
        '40　　アプリケーションDir
        '50　　時間/日付
        '51　　絶対最終日付 '2016.02.23 追加
        '60　　使用回数
        '80　　MACアドレスエラー

        'strFileLic(文字列）s9(0)のライセンスの種類のチェック
        If Mid(s9(0), 1, 6) <> Mid(sLicenseType, 1, 6) Then
            If isTestMsgBox Then
                MsgBox("ライセンスの種類:" & sLicenseType & "-->" & s9(0), MsgBoxStyle.Information,
     "デバック用表示")
            Else
                ' On a type mismatch, the AuthLicense type or a debug run returns 0 at once, and
                ' any other type ends the program.
                If Mid("AuthLi", 1, 6) = Mid(sLicenseType, 1, 6) Or isDebug Then
                    MsgBox("デバック中　AutoLic　でなければ＝＝＞END:", MsgBoxStyle.OkOnly,
"デバック用表示")
                    CheckLicense = 0 'NoError : 0
                    Exit Function
                Else
                    End
                End If
            End If
        End If
        '----------------------------------
        'strFileLic(文字列）s9(1)のユーザー名チェック
        If s9(1) <> Environment.UserName.ToString Then
            If isTestMsgBox Then MsgBox("ユーザ名のチェック:" & s9(1), MsgBoxStyle.Information, "デバック用表示")
            '2013/12/8追加
            Strongst = s9(1)
            Errorst = Environment.UserName.ToString
            e = 10
            GoTo nocheck_PC2
        End If
        ' ----------------------------------
        'strFileLic(文字列）s9(2)のコンピュータ名チェック
        If s9(2) <> Environment.MachineName.ToString Then
            If isTestMsgBox Then MsgBox("コンピュータ名のチェック:" & s9(2), MsgBoxStyle.Information, "デバック用表示")
            Strongst = s9(2)
            Errorst = Environment.MachineName.ToString
            e = 20
            GoTo nocheck_PC2
        End If
        '----------------------------------
        'strFileLic(文字列）s9(3)の開始時間チェック
        Dim PresentDay, strDateToDay As Date
        ' Today has no time part, so the DateDiff calls below count whole calendar days.
        PresentDay = Today
        If DateTime.TryParse(s9(3), strDateToDay) = False Then
            '24時間表記の時間形式に再度設定してください。時:分:秒
            If isTestMsgBox Then
                MsgBox("使用期間チェック/日付に変換:" & s9(3), MsgBoxStyle.Information,
 "デバック用表示")
            End If
            Strongst = s9(3)
            Errorst = Now.ToString
            e = 30
            GoTo nocheck_PC2
        Else
            Dim strDateFromDay As Date
            strDateFromDay = strDateToDay
            ' The term check passes while 0 <= days since the start date <= s9(7). A start 10 days
            ' ago with s9(7) "30" passes, and a start date in the future fails with 31.
            i1 = DateDiff("d", strDateFromDay, PresentDay) 'd:日数
            If i1 > Val(s9(7)) Or i1 < 0 Then
                If isTestMsgBox Then MsgBox("使用期間チェック: " & s9(7), MsgBoxStyle.Information, "デバック用表示")
                e = 31
                GoTo nocheck_PC2
            End If
        End If
        '----------------------------------
        'strFileLic(文字列）s9(5)の終了時間チェック
        '2016.02.23追加 絶対終了時期
        If DateTime.TryParse(s9(5), strDateToDay) = False Then
            '24時間表記の時間形式に再度設定してください。時:分:秒
            If isTestMsgBox Then
                MsgBox("絶対終了時期チェック：日付に変換" & s9(5), MsgBoxStyle.Information,
 "デバック用表示")
            End If
            Strongst = s9(5)
            Errorst = Now.ToString
            e = 50
            GoTo nocheck_PC2
        Else
            ' Expiry fails only when today is after the absolute date. The date itself still
            ' counts as valid.
            i1 = DateDiff("d", strDateToDay, PresentDay) 'd:日数
            If i1 > 0 Then
                If isTestMsgBox Then
                    MsgBox("絶対終了時期チェック", MsgBoxStyle.Information,
                                        "デバック用表示")
                End If
                e = 51
                GoTo nocheck_PC2
            End If
        End If

        '2013. 5 .21追加
        'strFileLic(文字列）s9(6)使用回数チェック　1未満ならエラーへ
        If Val(s9(6)) < 1 Then
            '2014/2/24追加
            Strongst = s9(6)
            Errorst = " >0"
            If isTestMsgBox Then MsgBox("使用回数チェック:" & s9(6), MsgBoxStyle.Information, "デバック用表示")
            e = 60
            GoTo nocheck_PC2
        Else
            ' The decremented count is saved to the file only after the remaining checks pass, so
            ' a failed start does not use up a run.
            s9(6) = Format(Val(s9(6)) - 1, "0000")
        End If
        '----------------------------------
        'strFileLic(文字列）s9(8)-(100)に入っているコンピュータのMACアドレスの比較
        'MACアドレスの取得
        strQuery = "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL"
        s = ""
        i1 = 1
        ' Slots are filled from index 1, one for each adapter with a MAC address.
        For Each ob In GetObject("winmgmts:").ExecQuery(strQuery)
            strPCnNow(i1) = ob.MACAddress
            i1 = i1 + 1
        Next
        ' NCD is one more than the number of adapters found, because i1 was advanced past the last
        ' one.
        NCD = i1  'strPCnNowに入っているMACアドレスの数
        'strPCnNowとs9の比較
        flagMAC = False
        For x = 1 To NCD
            For y = 8 To LicenseCount '合致したものがあったら抜ける
                If Trim(s9(y)) = Trim(strPCnNow(x)) Then
                    flagMAC = True
                    Exit For
                End If
            Next y
            If flagMAC Then
                Exit For
            End If
        Next x
        If Not flagMAC Then
            If isTestMsgBox Then MsgBox("MACのチェック", MsgBoxStyle.Information, "デバック用表示")
            ' The error code carries NCD: two adapters give 83.
            e = 80 + NCD
            GoTo nocheck_PC2
        End If
        'strFileLic(文字列）s9(4)のアプリケーションディレクトリの比較
        If s9(4) <> Environment.CurrentDirectory.ToString Then
            If isTestMsgBox Then MsgBox("アプリケーションディレクトリのチェック" & s9(4), MsgBoxStyle.Information, "デバック用表示")
            e = 40
            GoTo nocheck_PC2
        End If
        '--------------------------------------------------ライセンス作成
        '乱数生成
        Dim snum As New Random()
        'ライセンス用乱数生成
        j1 = Fix(snum.Next(9, 19))
        ' The new key is 9 to 18 random hex digits, because Next's upper bound of 19 is exclusive.
        ' Its length therefore always fits the two-digit suffix.
        strFileLic = ""
        For i1 = 1 To j1
            strFileLic = strFileLic & Trim(Hex(Fix(snum.Next(16))))
        Next i1
        CoincidenceString = strFileLic
        If isTestMsgBox Then MsgBox("暗号晴パターンの変更" & vbCr & CoincidenceString, MsgBoxStyle.Information, "デバック用表示")
        'ライセンス文字列の作成
        TmpKey = ""
        ' Rejoins s9(1) to s9(LicenseCount) with "|" in the original order, now holding the
        ' decremented use count. s9(0) is not written.
        For i1 = 1 To LicenseCount - 1   '0は含まないことにする この数字を変更すると「ライセンスの数」に関わる部位で隙間が出来る。修正必要
            TmpKey = TmpKey & s9(i1) & "|"
        Next i1
        TmpKey = TmpKey & s9(LicenseCount)
        j1 = 1
        temporary = ""
        For i1 = 1 To Len(TmpKey)
            i2 = Asc(Mid(TmpKey, i1, 1))
            j2 = Val("&H" & Mid(CoincidenceString, j1, 1))
            ' Encoding subtracts the key digit from characters with codes 15 to 255, the reverse
            ' of the addition when decoding.
            If i2 >= 15 And i2 <= 255 Then        '11110000
                i2 = i2 - j2
                If i2 > 255 Then
                    'error code error
                    MsgBox("Coincidence charactor is too large!!", MsgBoxStyle.OkOnly, "Error")
                    Exit Function
                End If
            End If
            temporary = temporary & Chr(i2)
            j1 = j1 + 1
            If j1 > Len(CoincidenceString) Then j1 = 1
        Next i1
        If isTestMsgBox Then MsgBox("ライセンス文字列の作成" & vbCr & CoincidenceString, MsgBoxStyle.Information, "デバック用表示")
        strFileLic = ""
        ' Adding 12 to each hex digit stores the key in the same shifted form that the reading
        ' code subtracts.
        For i1 = 1 To Len(CoincidenceString)
            strFileLic = strFileLic & Chr(Asc(Mid(CoincidenceString, i1, 1)) + 12)
        Next i1
        If isTestMsgBox Then MsgBox("ライセンス文字列の追加" & vbCr & strFileLic, MsgBoxStyle.Information, "デバック用表示")
        If isTestMsgBox Then MsgBox("ファイル作成開始" & vbCr & strFilePath, MsgBoxStyle.Information, "デバック用表示")
        Dim sw As New System.IO.StreamWriter(strFilePath)
        If isTestMsgBox Then MsgBox("ファイル作成" & vbCr & strFilePath, MsgBoxStyle.Information, "デバック用表示")
        ' File layout: encoded body, then the shifted key, then the key length as two digits. For
        ' a 12-digit key the file ends in "12".
        sw.Write(temporary & strFileLic & (Format(Len(CoincidenceString), "00")))
        If isTestMsgBox Then MsgBox("文字列の書き込み" & vbCr & temporary & strFileLic & (Format(Len(CoincidenceString), "00")), MsgBoxStyle.Information, "デバック用表示")
        sw.Close()
        If isTestMsgBox Then MsgBox("ライセンスクローズ" & vbCr & strFilePath, MsgBoxStyle.Information, "デバック用表示")
        '使用回数が１０未満なら   2013/7/4
        If Val(s9(6)) < 10 Then
            ' When fewer than 10 uses remain, the path and the count are shown. The button pressed
            ' does not change the result.
            i1 = MsgBox("License File :" & vbCr & strFilePath & vbCr & "#" & s9(6), MsgBoxStyle.OkCancel, "Confirm!")
        End If

        CheckLicense = 0 'NoError : 0
        Exit Function

' Every failed check arrives here with e set. Strongst and Errorst hold the expected and actual
' values when the check that failed recorded them, and are empty otherwise.
nocheck_PC2:
        'エラー内容の表示
        Select Case e
            Case 1
                strFileLic = "No License File?" & vbCr & s9(0)
            Case 10
                strFileLic = "Your name?" & vbCr & s9(1)
            Case 20
                strFileLic = "PC name?" & vbCr & s9(2)
            Case 30
                strFileLic = "Time/Date format Error ?" & vbCr & s9(3)
            Case 31
                strFileLic = "Term ?" & vbCr & s9(3)
            Case 40
                strFileLic = "App.Dir.?" & vbCr & s9(4)
            Case 50
                strFileLic = "Time/Date format Error ?" & vbCr & s9(5)
            Case 51
                strFileLic = "Abs.Date?" & vbCr & s9(5)
            Case 60
                strFileLic = "Used times?" & vbCr & s9(6)
        End Select
        ' Every MAC failure, whatever the adapter count, shares one message.
        If e >= 80 Then
            strFileLic = "MAC mismatch?"
        End If
        strFileLic = strFileLic & vbCr & Strongst & " <> " & Errorst
        ' A debug run appends the details and file path to LicMngr. A normal run reduces a MAC
        ' failure to the bare message, with no addresses.
        If isDebug Then
            LicMngr.TextBox1.Text = LicMngr.TextBox1.Text & "License not active" & vbCr & strFileLic & vbCr & strFilePath
        ElseIf e >= 80 Then
            strFileLic = "MAC mismatch?"
        End If
        ' A missing file has already been reported where it was detected, so only the other codes
        ' show this box.
        If e <> 1 Then
            MsgBox("License expired" & vbCr & strFileLic, MsgBoxStyle.OkOnly, "Caution")
        End If
        CheckLicense = e
    End Function
    ''' <summary>
    ''' Secant as 1/Cos. An X of exactly 0 in Cosec or Cotan divides by zero and returns infinity.
    ''' </summary>
    Public Function Sec(ByVal X As Double) As Double
        '三角関数 
        Sec = 1 / Math.Cos(X)
    End Function
    ''' <summary>
    ''' The Single versions compute in Double through Math and narrow the result on return.
    ''' </summary>
    Public Function sSec(ByVal X As Single) As Single
        '三角関数 
        sSec = 1 / Math.Cos(X)
    End Function
    Public Function Cosec(ByVal X As Double) As Double
        '三角関数 
        Cosec = 1 / Math.Sin(X)
    End Function
    Public Function sCosec(ByVal X As Single) As Single
        '三角関数 
        sCosec = 1 / Math.Sin(X)
    End Function
    Public Function Cotan(ByVal X As Double) As Double
        '三角関数 
        Cotan = 1 / Math.Tan(X)
    End Function
    Public Function sCotan(ByVal X As Single) As Single
        '三角関数 
        sCotan = 1 / Math.Tan(X)
    End Function
    ''' <summary>
    ''' Computes asin as atan(X/sqrt(1-X²)). At X = ±1 the Double division gives ±infinity and Atan
    ''' returns ±pi/2. For |X| &gt; 1 the square root is NaN.
    ''' </summary>
    Public Function Arcsin(ByVal X As Double) As Double
        '逆三角関数 
        Arcsin = Math.Atan(X / Math.Sqrt(-X * X + 1))
    End Function
    Public Function sArcsin(ByVal X As Single) As Single
        '逆三角関数 
        sArcsin = Math.Atan(X / Math.Sqrt(-X * X + 1))
    End Function
    ''' <summary>
    ''' 2*Atan(1) is pi/2, so this is pi/2 minus the arcsine. It gives 0 at X = 1.
    ''' </summary>
    Public Function Arccos(ByVal X As Double) As Double
        '逆三角関数 
        Arccos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
    End Function
    Public Function sArccos(ByVal X As Single) As Single
        '逆三角関数 
        sArccos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
    End Function
    ''' <summary>
    ''' Defined for |X| &gt;= 1. At X = 1 the quotient is infinity, so the result is pi/2 - pi/2 =
    ''' 0.
    ''' </summary>
    Public Function Arcsec(ByVal X As Double) As Double
        '逆三角関数 
        Arcsec = -Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1)) + 2 * Math.Atan(1)
    End Function
    Public Function sArcsec(ByVal X As Single) As Single
        '逆三角関数 
        sArcsec = -Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1)) + 2 * Math.Atan(1)
    End Function
    ''' <summary>
    ''' Gives pi/2 at X = 1, and NaN for |X| &lt; 1.
    ''' </summary>
    Public Function Arccosec(ByVal X As Double) As Double
        '逆三角関数 
        Arccosec = Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1))
    End Function
    Public Function sArccosec(ByVal X As Single) As Single
        '逆三角関数 
        sArccosec = Math.Atan(Math.Sign(X) / Math.Sqrt(X * X - 1))
    End Function
    ''' <summary>
    ''' pi/2 - atan(X), giving values between 0 and pi, with pi/2 at 0.
    ''' </summary>
    Public Function Arccotan(ByVal X As Double) As Double
        '逆三角関数 
        Arccotan = -Math.Atan(X) + 2 * Math.Atan(1)
    End Function
    Public Function sArccotan(ByVal X As Single) As Single
        '逆三角関数 
        sArccotan = -Math.Atan(X) + 2 * Math.Atan(1)
    End Function
    ''' <summary>
    ''' Logarithm of X to base n by the change-of-base rule. A base of 1 divides by zero.
    ''' </summary>
    Public Function LogN(ByVal X As Double, ByVal n As Single) As Double
        'logE  
        ' Math.Log(X) / Math.Log(n)　Math.Log(a) / Math.Log(b)= Math.Log(a,b)
        LogN = Math.Log(X) / Math.Log(n)
    End Function
    Public Function sLogN(ByVal X As Single, ByVal n As Single) As Single
        'logE  
        ' Math.Log(X) / Math.Log(n)　Math.Log(a) / Math.Log(b)= Math.Log(a,b)
        sLogN = Math.Log(X) / Math.Log(n)
    End Function
    ''' <summary>
    ''' Hyperbolic sine from Exp. For |X| above about 709, Exp overflows to infinity.
    ''' </summary>
    Public Function HSin(ByVal X As Double) As Double
        '双曲線関数
        HSin = (Math.Exp(X) - Math.Exp(-X)) / 2
    End Function
    Public Function sHSin(ByVal X As Single) As Single
        '双曲線関数
        sHSin = (Math.Exp(X) - Math.Exp(-X)) / 2
    End Function
    Public Function HCos(ByVal X As Double) As Double
        '双曲線関数
        HCos = (Math.Exp(X) + Math.Exp(-X)) / 2
    End Function
    Public Function sHCos(ByVal X As Single) As Single
        '双曲線関数
        sHCos = (Math.Exp(X) + Math.Exp(-X)) / 2
    End Function
    ''' <summary>
    ''' Past that overflow, both numerator and denominator become infinite, and the quotient is NaN
    ''' instead of ±1.
    ''' </summary>
    Public Function HTan(ByVal X As Double) As Double
        '双曲線関数 
        HTan = (Math.Exp(X) - Math.Exp(-X)) / (Math.Exp(X) + Math.Exp(-X))
    End Function
    Public Function sHTan(ByRef X As Single) As Single
        '双曲線関数 
        sHTan = (Math.Exp(X) - Math.Exp(-X)) / (Math.Exp(X) + Math.Exp(-X))
    End Function
End Module
