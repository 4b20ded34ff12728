''' <summary>
''' Holds probability densities (Maxwell speed, normal, log-normal, binomial, Poisson,
''' hypergeometric), counting helpers, a test-waveform generator, a windowed FIR filter and two
''' plotting routines for a PictureBox. Most distribution functions signal bad arguments by
''' returning -1 instead of throwing, and the discrete ones are built on Combination, Factorial and
''' FactorialProduct. FuncGenerate and genSinWave add into a caller-owned Double array, so values
''' already in it are kept and summed with the new shape. calcMaxMin gives the min and max that
''' DrawData takes to scale a trace. CalcMovingAverageFilter reads one array and writes M*N filtered
''' samples into another.
''' </summary>
Module Functions1
    Public Function VelocityDistribution(ByVal Type As String, ByVal v As Double, ByVal m As Double, ByVal T As Double) As Double

        Dim pi As Double '円周率

        pi = Math.PI

        ' Any Type other than "ONE" or "AVE" (compared case-insensitively) falls through and
        ' returns this 0.
        VelocityDistribution = 0.0#

        ' One-dimensional Maxwell-Boltzmann density of a single velocity component: sqrt(m/(2πkT))
        ' * exp(-m v²/(2kT)), with m in kilograms and T in kelvin.
        If StrConv(Type, VbStrConv.Uppercase) = "ONE" Then
            VelocityDistribution = (m / (2 * pi * 1.3806488E-23 * T)) ^ 0.5 _
                                   * Math.Exp(-m * v ^ 2 / (2 * 1.3806488E-23 * T))
        ElseIf StrConv(Type, VbStrConv.Uppercase) = "AVE" Then
            ' Three-dimensional speed density, 4πv² times the cube of the one-dimensional
            ' normalisation; MaxwellDistribution evaluates the same form.
            VelocityDistribution = 4 * pi * v ^ 2 * (m / (2 * pi * 1.3806488E-23 * T)) ^ 1.5 _
                                       * Math.Exp(-m * v ^ 2 / (2 * 1.3806488E-23 * T))
        End If


    End Function

    Public Function StandardDistribution(ByVal x As Double) As Double
        ' Zero mean and unit standard deviation, so StandardDistribution(0) = 1/sqrt(2π) ≈ 0.3989.
        StandardDistribution = NormalDistribution(0, 1, x)

    End Function

    '*****   HypergeometricDistribution          *****
    '*****   引数： (color num, look num, take num, color num taken )   *****
    Public Function HypergeometricDistribution(ByVal N As Integer, ByVal K As Integer, ByVal m As Integer, ByVal j As Integer) As Double

        ' Non-positive sizes or a negative j yield -1, the module's error value, which callers
        ' must tell apart from a real probability.
        If (N < 1 Or K < 1 Or m < 1 Or j < 0) Then

            HypergeometricDistribution = -1.0

        ElseIf (j > K Or m - j > N - K) Then

            ' Drawing more of a kind than the urn holds is impossible, so the probability is 0
            ' rather than an error.
            HypergeometricDistribution = 0.0

        Else
            ' C(K,j)·C(N−K,m−j)/C(N,m); e.g. N=10, K=4, m=3, j=1 gives 4·15/120 = 0.5.
            HypergeometricDistribution = Combination(K, j) * Combination(N - K, m - j) / Combination(N, m)
        End If
    End Function


    '*****   x>0   s>0  *****
    Public Function LogNormalDistribution(ByVal u As Double, ByVal x As Double, ByVal s As Double) As Double

        ' Rejects a negative x or a non-positive shape s with -1.
        If (x < 0 Or s <= 0) Then

            LogNormalDistribution = -1

        Else
            ' Density of a variable whose natural log is normal with mean u and standard deviation
            ' s.
            LogNormalDistribution = 1 / (Math.Sqrt(2 * Math.PI) * s * x) _
                         * Math.Exp(-1 * (Math.Log(x) - u) ^ 2 / (2 * s * s))
        End If
    End Function

    '*****    正規分布 確率密度関数   *****
    Public Function NormalDistribution(ByVal U As Double, ByVal s As Double, ByVal x As Double) As Double

        ' s is a standard deviation, not a variance as in GaussDistribution.
        If (s <= 0) Then

            NormalDistribution = -1

        Else
            NormalDistribution = 1 / Math.Sqrt(2 * Math.PI) / s _
                         * Math.Exp(-1 * (x - U) ^ 2 / 2 / s / s)
        End If
    End Function


    '*****   引数： (N, x, prob)                 *****
    '*****   エラーの時   負数を返す  *****
    Public Function BinomialDistribution(ByVal N As Double, ByVal x As Double, ByVal p As Double) As Double

        ' Each of N < 1, x outside 0..N, or p outside 0..1 returns -1.
        If (N < 1 Or N < x Or x < 0 Or p > 1 Or p < 0) Then

            BinomialDistribution = -1

        Else

            ' C(N,x)·p^x·(1−p)^(N−x); e.g. N=4, x=2, p=0.5 gives 6·0.25·0.25 = 0.375.
            BinomialDistribution = Combination(N, x) * p ^ x * (1 - p) ^ (N - x)

        End If
    End Function




    '*****   PoissonDistribution()                 *****
    '*****   引数： (the mean , count)                 *****
    Public Function PoissonDistribution(ByVal R As Double, ByVal x As Double) As Double


        ' A negative mean or count returns -1; R = 0 with x = 0 gives 1 because 0^0 evaluates to
        ' 1.
        If (R < 0 Or x < 0) Then

            PoissonDistribution = -1

        Else

            ' R^x·e^−R/x!; e.g. R=2, x=3 gives 8·0.1353/6 ≈ 0.180.
            PoissonDistribution = R ^ x * Math.Exp(-R) / FactorialProduct(x)

        End If

    End Function


    '*****   エラーの時   負数を返す  *****
    Public Function StirlingFactorial(ByVal N As Double) As Double

        StirlingFactorial = 1

        If (N < 0) Then

            StirlingFactorial = -1

        Else

            ' This is Stirling's approximation.
            StirlingFactorial = Math.Sqrt(2 * Math.PI * N) _
                        * (N / Math.E) ^ N
        End If
    End Function

    ''' <summary>
    ''' Multiplies the Integer counter 1..N into a Double, so N = 0 or any N below 1 gives 1.
    ''' </summary>
    Public Function FactorialProduct(ByVal N As Double) As Double
        Dim i As Integer

        FactorialProduct = 1

        For i = 1 To N
            FactorialProduct = FactorialProduct * i
        Next i
    End Function

    Public Function Combination(ByVal N As Double, ByVal r As Double) As Double

        Dim i As Integer

        ' Returns -1 for r > N or negative arguments; r = 0 skips both loops and yields 1.
        If (N < r Or N < 0 Or r < 0) Then

            Combination = -1

        Else

            ' The product N(N-1)...(N-r+1) is built before dividing by r!, so the intermediate
            ' reaches N!/(N-r)!.
            Combination = 1

            ' N is passed ByVal, so decrementing it here leaves the caller's value alone; e.g.
            ' N=5, r=2 multiplies 5·4 = 20, then divides by 1 and 2 to get 10.
            For i = 0 To r - 1
                Combination = Combination * N
                N = N - 1
            Next

            For i = 1 To r
                Combination = Combination / i
            Next

        End If
    End Function

    ''' <summary>
    ''' Returns -1 on the same argument checks as Combination.
    ''' </summary>
    Public Function Permutation(ByVal N As Double, ByVal r As Double) As Double

        If (N < r Or N < 0 Or r < 0) Then

            Permutation = -1

        Else

            ' Double arguments select the Double Factorial overload; e.g. N=5, r=2 gives 120/6 =
            ' 20.
            Permutation = Factorial(N) / Factorial(N - r)

        End If
    End Function

    ''' <summary>
    ''' Flooring first makes 4.7 behave as 4, so Factorial(4.7) = 24.
    ''' </summary>
    Public Function Factorial(ByVal aNumber As Double) As Double

        aNumber = Math.Floor(aNumber)

        If (aNumber < 0) Then

            Factorial = -1

        ElseIf (aNumber = 0) Then

            Factorial = 1

        Else

            Factorial = 1

            While (aNumber > 0)

                Factorial = Factorial * aNumber
                aNumber = aNumber - 1
            End While
        End If
    End Function

    ''' <summary>
    ''' Integer overload for exact small values.
    ''' </summary>
    Public Function Factorial(ByVal aNumber As Integer) As Integer

        aNumber = Math.Floor(aNumber)

        ' Returns -1 above 12 because 13! = 6,227,020,800 exceeds the Integer range.
        If (aNumber < 0 Or aNumber > 12) Then

            Factorial = -1

        Else
            If (aNumber = 0) Then

                Factorial = 1

            Else

                Factorial = 1

                While (aNumber > 0)

                    Factorial = Factorial * aNumber
                    aNumber = aNumber - 1
                End While

            End If
        End If
    End Function

    ''' <summary>
    ''' Same speed density as the "AVE" branch of VelocityDistribution, with its constant k declared
    ''' locally; it has no argument checks.
    ''' </summary>
    Public Function MaxwellDistribution(ByVal v As Double, ByVal m As Double, ByVal T As Double) As Double

        Const pi As Double = Math.PI '円周率
        Const k As Double = 1.3806503999999998E-23 'ボルツマン+定数

        MaxwellDistribution = _
           4 * pi * v ^ 2 * (m / 2 / pi / k / T) ^ (3 / 2) * Math.Exp(-m * v ^ 2 / 2 / k / T)

    End Function

    ''' <summary>
    ''' t2 is the variance, so the standard deviation used is sqrt(t2); a non-positive t2 is not
    ''' checked.
    ''' </summary>
    Public Function GaussDistribution(ByVal x As Double, ByVal m As Double, ByVal t2 As Double) As Double

        Const pi As Double = Math.PI '円周率

        GaussDistribution = 1 / Math.Sqrt(2 * pi * t2) * Math.Exp(-(x - m) ^ 2 / 2 / t2)

    End Function

    ''' <summary>
    ''' Needs N ≥ 1 and x holding at least N elements; with N = 1 both outputs equal x(0).
    ''' </summary>
    Public Sub calcMaxMin(ByRef x() As Double, ByVal N As Integer, ByRef max As Double, ByRef min As Double)
        Dim i As Integer

        max = x(0) : min = x(0)
        For i = 1 To N - 1
            If (x(i) > max) Then max = x(i)
            If (x(i) < min) Then min = x(i)
        Next
    End Sub

    ''' <summary>
    ''' Adds rather than assigns, so any earlier contents of x are summed in.
    ''' </summary>
    Public Sub genSinWave(ByVal f As Double, _
                   ByVal k As Double, _
                   ByVal phi As Double, _
                   ByRef x() As Double, _
                   ByVal N As Short)

        Dim n0 As Short
        Dim arg As Double

        ' f is the number of cycles across the N samples; e.g. f=2, N=100 gives a 50-sample
        ' period, with phase phi in radians and amplitude k.
        arg = 2 * Math.PI * f
        For n0 = 0 To N - 1
            x(n0) = x(n0) + k * Math.Sin(arg * n0 / N + phi)
        Next n0

    End Sub

    Sub DrawData(ByRef pic As System.Windows.Forms.PictureBox, ByRef x() As Double, ByVal S As Integer, ByVal N As Integer, _
                 ByVal M As Integer, ByVal cl As System.Drawing.Color, _
                 ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String)

        Dim g As Graph
        ' The Graph is given x from 0 to N−1 and y from min to max, so callers usually pass
        ' calcMaxMin results.
        g = New Graph(pic, 0, N - 1, min, max)
        Dim I As Integer

        ' Ticks fall every M/4 samples.
        M = M / 4

        g.Axis(0, N - 1, min, max, Drawing.Color.DarkGray, 1, "T")

        ' 制御点
        For I = 0 To N / M - 1

            g.Line(I * M, -(max - min) / 80, I * M, (max - min) / 80, Drawing.Color.Red, 1)

        Next I

        ' The trace starts at x(S) and reads through x(S+N−1), so x must hold at least S+N
        ' elements.
        g.PutAPoint(0, x(0 + S), cl, 1)
        For I = 0 To N - 1
            g.LineTo(I, x(I + S), cl, 1)
        Next

        ' Orange traces get 30 instead of 15 as the last Drawtext argument, so two labels drawn at
        ' the same corner get different offsets.
        If (cl = Drawing.Color.Orange) Then
            g.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 30)
        Else
            g.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 15)
        End If
    End Sub

    ''' <summary>
    ''' Same plot as the other overload, but ticks start at I = 1, are drawn in cnn, and come in two
    ''' heights depending on NS and NN.
    ''' </summary>
    Sub DrawData(ByRef pic As System.Windows.Forms.PictureBox, ByRef x() As Double, ByVal S As Integer, ByVal N As Integer, _
                 ByVal M As Integer, ByVal cl As System.Drawing.Color, _
                 ByVal max As Double, ByVal min As Double, ByVal GraphLabel As String, ByVal NS As Integer, ByVal NN As Integer, ByVal cnn As System.Drawing.Color)

        Dim g As Graph
        g = New Graph(pic, 0, N - 1, min, max)
        Dim I As Integer

        M = M / 4

        g.Axis(0, N - 1, min, max, Drawing.Color.DarkGray, 1, "T")

        For I = 1 To N / M - 1

            ' Ticks whose sample position, less NS, is a multiple of NN are twice as tall; e.g.
            ' quarter spacing 25, NS=0, NN=50 gives short ticks at 25 and 75, tall ones at 50 and
            ' 100.
            If ((I * M - NS) Mod NN = 0) Then
                g.Line(I * M, -(max - min) / 20, I * M, (max - min) / 20, cnn, 1)
            Else
                g.Line(I * M, -(max - min) / 40, I * M, (max - min) / 40, cnn, 1)
            End If
        Next I

        g.PutAPoint(0, x(0 + S), cl, 1)
        For I = 0 To N - 1
            g.LineTo(I, x(I + S), cl, 1)
        Next

        If (cl = Drawing.Color.Orange) Then
            g.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 30)
        Else
            g.Drawtext(GraphLabel, N - 1, 0, cl, 8, "TR", 0, 15)
        End If
    End Sub

    ''' <summary>
    ''' Adds one waveform shape, chosen by sType, into x starting at index Delay; most shapes go
    ''' negative from 0, and every shape's periodic spacing is M samples.
    ''' </summary>
    Sub FuncGenerate(ByVal sType As String, _
                              ByVal maxdata As Double, _
                              ByVal Delay As Double, _
                              ByVal NumberOfLamda As Double, _
                              ByVal A As Double, _
                              ByVal B As Double, _
                              ByVal C As Double, _
                              ByVal D As Double, _
                              ByRef x() As Double, _
                              ByVal M As Double, _
                              ByVal tr As Double, _
                              ByVal tf As Double, _
                              ByVal Duty As Double, _
                              ByVal Asymm As Double, _
                              ByVal bUOShoot As Boolean)

        Dim n0, n1, ndelays As Integer
        Dim work As Double
        Dim b0 As Double
        Dim NoiseWidth As Integer
        Dim SquareNoiseDownWidth As Integer
        Dim B1(16), B2(16) As Double


        ' The overshoot region is 5% of a period.
        NoiseWidth = Int(M * 0.05)
        SquareNoiseDownWidth = Int(M * 0.05)


        ' Rise and fall times are fractions of one period.
        Dim up As Integer = Int(tr * M)
        Dim down As Integer = Int(tf * M)
        ' Delay is rounded to an Integer here but used unrounded in the SINS phase terms.
        ndelays = Delay
        Dim lamda As Double = NumberOfLamda

        ' Because lamda equals NumberOfLamda, this is NumberOfLamda squared. Only the EXP loop
        ' uses it.
        Dim lamda_1 As Integer = lamda * NumberOfLamda
        ' This is the number of samples written for the periodic cases.
        Dim lamda_n As Integer = lamda * M

        ' Only indices 0..ndelays are zeroed; later samples keep their old values and each case
        ' adds its shape onto them.
        For n0 = 0 To ndelays
            x(n0) = 0
        Next

        Select Case sType

            Case "EXT"
                For n0 = 0 To CInt(NumberOfLamda) * CInt(M) - 1
                Next

            Case "PINK"

                For n1 = 0 To 15
                    B2(n1) = 0.0#
                Next n1
                ' Stage weights fall by a factor of 4 per index: B1(15)=0.5, B1(14)=0.125,
                ' B1(13)=0.03125, and so on down to B1(0).
                B1(15) = 0.5
                For n1 = 15 To 1 Step -1
                    B1(n1 - 1) = B1(n1) * 0.25
                Next n1
                work = 0.0#
                Randomize()
                For n0 = 0 To lamda_n - 1
                    ' A uniform value in [−1, 1) passes through 16 one-pole low-pass stages, each
                    ' state B2 updated and then averaged with the running value, before a final
                    ' 0.75/0.25 smoothing into work.
                    b0 = 2 * Rnd() - 1
                    For n1 = 0 To 15
                        B2(n1) = b0 * B1(n1) + B2(n1) * (1 - B1(n1))
                        b0 = (b0 + B2(n1)) * 0.5
                    Next n1
                    work = 0.75 * b0 + 0.25 * work
                    x(n0 + ndelays) = x(n0 + ndelays) + work
                Next n0

            Case "WHITE"

                Randomize()
                For n0 = 0 To lamda_n - 1
                    ' Adds uniform noise in [−0.5, 0.5).
                    x(n0 + ndelays) += Rnd() - 0.5
                Next n0

            Case "COS"
                ' −0.5 + 0.5·cos gives a raised cosine between −1 and 0 that is 0 where n0+B is a
                ' multiple of M; B shifts the phase in samples.
                For n0 = 0 To lamda_n - 1
                    x(n0 + ndelays) = x(n0 + ndelays) _
                     - 0.5 + 0.5 _
                       * Math.Cos((n0 + B) * 2 * Math.PI / M)
                Next n0

            Case "P2EXPCOS"

                ' The raised cosine between 0 and −0.635 is multiplied by exp(−A·n0/M), so each
                ' period the envelope shrinks by a factor of e^−A.
                For n0 = 0 To lamda_n - 1
                    x(n0 + ndelays) = x(n0 + ndelays) _
                        - (0.5 - 0.5 _
                        * Math.Cos((n0 + B) * 2 * Math.PI / M)) * 0.635 * Math.Exp(-A * (CLng(n0) / CLng(M)))
                Next n0

            Case "SINS"
                For n0 = 0 To lamda_n - 1

                    ' Sum of periods M, M/3 and M/4 samples with amplitudes 1, 0.7 and 0.3; the
                    ' first and third are also shifted by Delay/6 and Delay/12 samples.
                    x(n0 + ndelays) = x(n0 + ndelays) + _
                                      (Math.Sin((n0 + B + Delay / 6) * 2 * Math.PI / M) _
                                       + 0.7 * Math.Sin((n0 + B) * 6 * Math.PI / M) _
                                       + 0.3 * Math.Sin((n0 + B + Delay / 12) * 8 * Math.PI / M))
                Next n0

            Case "SIN"

                For n0 = 0 To lamda_n - 1
                    x(n0 + ndelays) = x(n0 + ndelays) _
                     - 0.5 * Math.Sin((n0 + B) * 2 * Math.PI / M)
                Next n0


            Case "P2EXPSIN"

                For n0 = 0 To lamda_n - 1
                    ' Decaying sine starting at amplitude 0.635 with the same e^−A per period
                    ' envelope as P2EXPCOS.
                    x(n0 + ndelays) = x(n0 + ndelays) _
                        - 0.635 * Math.Exp(-A * (CLng(n0) / CLng(M))) _
                        * Math.Sin((n0 + B) * 2 * Math.PI / M)
                Next n0


            Case "STEP"

                ' STEP and SPIKE fill up to index maxdata−1 regardless of lamda_n.
                For n0 = 0 To maxdata - 1 - ndelays
                    If bUOShoot = True Then
                        If up = 0 Then
                            If n0 <= NoiseWidth Then
                                x(n0 + ndelays) = x(n0 + ndelays) - 1 - 0.35
                            Else
                                x(n0 + ndelays) = x(n0 + ndelays) - 1
                            End If
                        Else
                            ' Overshoot rise with up=10, NoiseWidth=5: the ramp runs past −1 to
                            ' −1.1 at n0=11, 12 and 13 copy the previous sample, 14 gives −1.1, 15
                            ' gives −1.0, then the level stays at −1.
                            If n0 <= up + NoiseWidth / 3 Then
                                x(n0 + ndelays) = x(n0 + ndelays) - 1 * n0 / up
                            ElseIf n0 <= up + NoiseWidth * 2 / 3 Then
                                ' This assigns the previous sample instead of adding, so the
                                ' copied value replaces whatever the array held.
                                x(n0 + ndelays) = x(n0 + ndelays - 1)
                            ElseIf n0 <= up + NoiseWidth Then
                                x(n0 + ndelays) = x(n0 + ndelays) - (up + NoiseWidth / 2 - (n0 - up - NoiseWidth / 2)) / up
                            Else
                                x(n0 + ndelays) = x(n0 + ndelays) - 1
                            End If
                            ' Caps the overshoot at −1.35, the same depth as the instant-rise
                            ' case.
                            If x(n0 + ndelays) < -1.35 Then x(n0 + ndelays) = -1.35
                        End If
                    Else
                        ' Without overshoot the rise is linear, e.g. up=10 gives −0.5 at n0=5,
                        ' then −1 from n0 = up on.
                        If up <> 0 And n0 < up Then x(n0 + ndelays) = x(n0 + ndelays) - 1 * n0 / up
                        If (n0 >= up) Then
                            x(n0 + ndelays) = x(n0 + ndelays) - 1
                        End If
                    End If
                Next n0

            Case "SPIKE"

                For n0 = 0 To maxdata - 1 - ndelays
                    If bUOShoot Then
                        If up = 0 Then
                            If n0 <= NoiseWidth Then
                                x(n0 + ndelays) = x(n0 + ndelays) - 1 - 0.35
                            Else
                                ' The level decays by exp(-A) per period after the rise.
                                x(n0 + ndelays) = x(n0 + ndelays) - Math.Exp(-A * (n0 - up) / M)
                            End If
                        Else
                            If n0 <= up + NoiseWidth / 3 Then
                                x(n0 + ndelays) = x(n0 + ndelays) - 1 * n0 / up
                            ElseIf n0 <= up + NoiseWidth * 2 / 3 Then
                                x(n0 + ndelays) = x(n0 + ndelays - 1)
                            ElseIf n0 <= up + NoiseWidth Then
                                ' Returns from the −1.1 overshoot to −1 at n0 = up + NoiseWidth,
                                ' after which the decay takes over.
                                x(n0 + ndelays) = x(n0 + ndelays) - 1 - (up + NoiseWidth - n0) / up
                            Else
                                x(n0 + ndelays) = x(n0 + ndelays) - Math.Exp(-A * (n0 - up) / M)
                            End If
                        End If
                    Else
                        If up <> 0 And n0 < up Then x(n0 + ndelays) = x(n0 + ndelays) - 1 * n0 / up
                        If (n0 >= up) Then
                            x(n0 + ndelays) = x(n0 + ndelays) - Math.Exp(-A * (n0 - up) / M)
                        End If
                    End If
                    ' Unlike STEP, the −1.35 floor is applied to every SPIKE sample.
                    If x(n0 + ndelays) < -1.35 Then x(n0 + ndelays) = -1.35

                Next n0

            Case "SQUARE"

                ' The pulse is low for Duty * M samples. The loop runs on for down + NoiseWidth
                ' samples to cover the fall and the undershoot.
                For n0 = 0 To Int(Duty * M) - 1 + down + NoiseWidth
                    If bUOShoot = True Then
                        If (up = 0) Then
                            If (n0 < NoiseWidth) Then
                                x(n0 + ndelays) = x(n0 + ndelays) - 1 - 0.35
                            End If
                            If (n0 >= NoiseWidth And n0 < Int(Duty * M)) Then
                                x(n0 + ndelays) -= 1
                            End If
                        Else
                            ' Rise and overshoot follow the SPIKE pattern but only while n0 is
                            ' below Duty*M.
                            If (n0 < up + NoiseWidth / 3) Then
                                x(n0 + ndelays) -= 1 * n0 / up
                            ElseIf (n0 <= up + NoiseWidth * 2 / 3) Then
                                x(n0 + ndelays) = x(n0 + ndelays - 1)
                            ElseIf (n0 < up + NoiseWidth) Then
                                x(n0 + ndelays) -= 1 + (up + NoiseWidth - n0) / up
                            ElseIf (n0 < Int(Duty * M)) Then
                                x(n0 + ndelays) -= 1
                            End If
                        End If
                        If (down = 0) Then
                            If (n0 >= Int(Duty * M) And n0 < Int(Duty * M) + SquareNoiseDownWidth) Then
                                x(n0 + ndelays) += 0.35
                            End If
                        Else
                            If (n0 >= Int(Duty * M)) Then
                                ' With Duty*M=50 and down=10 the fall adds (n0−60)/10 starting
                                ' from the array's prior value: −1 at 50, −0.5 at 55, 0 at 60,
                                ' then +0.1 of overshoot through 61–64.
                                If (n0 < Int(Duty * M) + down + SquareNoiseDownWidth / 3) Then
                                    x(n0 + ndelays) += 1 * (n0 - Int(Duty * M) - down) / down
                                ElseIf (n0 < Int(Duty * M) + down + SquareNoiseDownWidth * 2 / 3) Then
                                    x(n0 + ndelays) = x(n0 + ndelays - 1)
                                ElseIf (n0 < Int(Duty * M) + down + SquareNoiseDownWidth) Then
                                    x(n0 + ndelays) += (Int(Duty * M) + down + SquareNoiseDownWidth - n0) / down
                                End If
                            End If
                        End If
                        ' Overshoot and undershoot are both limited to 0.35 beyond the 0 and −1
                        ' levels.
                        If (x(n0 + ndelays) > 0.35) Then x(n0 + ndelays) = 0.35
                        If (x(n0 + ndelays) < -1.35) Then x(n0 + ndelays) = -1.35
                    Else
                        'up
                        If (up <> 0 And n0 <= up) Then x(n0 + ndelays) = x(n0 + ndelays) - 1 * n0 / up

                        'high
                        If (n0 > up And n0 < Int(Duty * M)) Then
                            x(n0 + ndelays) = x(n0 + ndelays) - 1
                        End If

                        ' Fall without overshoot, e.g. Duty*M=50 and down=10 give −0.5 at n0=55,
                        ' ending at n0=58.
                        If (down <> 0 And n0 >= Int(Duty * M) And n0 < Int(Duty * M) - 1 + down) Then x(n0 + ndelays) = x(n0 + ndelays) - 1 + (n0 - Duty * M) / down
                    End If
                Next n0


            Case "BURST"
                For n0 = 0 To lamda_n - 1
                    ' The low half-period is −1 and the other half is left at its prior value;
                    ' e.g. M=100 gives −1 for n0 mod 100 below 50.
                    If ((n0 Mod M) < M / 2) Then
                        x(n0 + ndelays) = x(n0 + ndelays) - 1
                    End If
                Next n0

            Case "BURSTPM"

                For n0 = 0 To lamda_n - 1
                    ' Square wave of ±0.5, shifted by B samples.
                    If ((n0 + B) Mod M < M / 2) Then
                        x(n0 + ndelays) = x(n0 + ndelays) - 0.5
                    Else
                        x(n0 + ndelays) = x(n0 + ndelays) + 0.5
                    End If
                Next n0
            Case "P2EXPBURST"

                For n0 = 0 To lamda_n - 1
                    ' Low halves take a 0.635 amplitude with an e^−A per period decay.
                    If (n0 Mod M < M / 2) Then
                        x(n0 + ndelays) = x(n0 + ndelays) _
                            - 0.635 * Math.Exp(-A * (CLng(n0) / CLng(M)))
                    End If
                Next n0
            Case "TRIANGLE"
                For n0 = 0 To lamda_n - 1
                    ' Falls from 0 to −1 over Duty*M samples, then rises back; e.g. M=100,
                    ' Duty=0.25 gives −0.4 at phase 10 and −1 + 35/75 ≈ −0.53 at phase 60.
                    If (((n0 + B) Mod M) < M * Duty) Then
                        x(n0 + ndelays) = x(n0 + ndelays) _
                            - ((n0 + B) Mod M) / (M * Duty)
                    Else
                        x(n0 + ndelays) = x(n0 + ndelays) _
                            - 1 + (((n0 + B) Mod M) - M * Duty) / (M * (1 - Duty))
                    End If
                Next n0

            Case "P2EXTBURSTPM"
                For n0 = 0 To lamda_n - 1
                    ' ±0.318 square wave whose envelope decays by e^−A per period.
                    If ((n0 + B) Mod M < M / 2) Then
                        x(n0 + ndelays) = x(n0 + ndelays) _
                            - 0.318 * Math.Exp(-A * (CLng(n0) / CLng(M)))
                    Else
                        x(n0 + ndelays) = x(n0 + ndelays) _
                            + 0.318 * Math.Exp(-A * (CLng(n0) / CLng(M)))
                    End If

                Next n0

            Case "EXP"
                ' Runs lamda_1 + ndelays samples, not lamda_n, and adds a positive decay that
                ' starts at 1.
                For n0 = 0 To lamda_1 + ndelays - 1
                    x(n0 + ndelays) = x(n0 + ndelays) _
                           + Math.Exp(-A * n0 / M)
                Next n0

            Case "EXPSIN"
                ' Decaying sine with amplitude 0.635 and phase offset B.
                For n0 = 0 To lamda_n - 1
                    x(n0 + ndelays) = x(n0 + ndelays) _
                           - 0.635 * Math.Exp(-A * n0 / M) * Math.Sin((2 * Math.PI * (n0 + B)) / M)
                Next n0
            Case "CHIRPSIN"

                For n0 = 0 To lamda_n - 1
                    ' The frequency scale factor is exp(A/100 * (n0 - 3/4 * lamda_n)), which
                    ' equals 1, a period of exactly M, at three quarters of the span.
                    x(n0 + ndelays) = x(n0 + ndelays) _
                                - 0.5 * Math.Sin(2 * Math.PI * ((n0 + B) / M * Math.Exp(A / 100 * (n0 - lamda_n * 3 / 4))))
                Next n0

            Case "CHIRPSQR"

                For n0 = 0 To lamda_n - 1
                    ' Uses the CHIRPSIN phase, but assigns −1 where the sine is positive and
                    ' leaves other samples unchanged.
                    work = Math.Sin(2 * Math.PI * ((n0 + B) / M * Math.Exp(A / 100 * (n0 - lamda_n * 3 / 4))))
                    If (work > 0) Then
                        x(n0 + ndelays) = -1.0#
                    End If
                Next n0

            Case "GAUSIANSIN"

                For n0 = 0 To lamda_n - 1
                    ' Sine under a Gaussian envelope of peak 0.505 centred at lamda_n/2; a larger
                    ' A narrows the envelope.
                    x(n0 + ndelays) = x(n0 + ndelays) _
                           - 0.505 * Math.Exp(-(A / M * (n0 - (lamda_n / 2))) ^ 2) _
                           * Math.Sin(2 * Math.PI * (n0 + B) / M)
                Next n0
        End Select

        ' Only the lamda_n samples after the delay are scaled, so STEP, SPIKE and SQUARE samples
        ' beyond that span keep their unscaled values.
        For n0 = 0 To lamda_n - 1
            ' Positive samples grow by Asymm, others shrink; e.g. Asymm=0.2 maps −1 to −0.8 and
            ' 0.35 to 0.42.
            If (x(n0 + ndelays) > 0) Then
                x(n0 + ndelays) *= (1 + Asymm)
            Else
                x(n0 + ndelays) *= (1 - Asymm)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Computes y(i) = Σ x(i+j)·Filter(j+DW) for j = −DW..DW over the first M*N samples, with the
    ''' window chosen by s.
    ''' </summary>
    Sub CalcMovingAverageFilter(ByVal s As String, ByVal M As Integer, ByVal N As Integer, ByVal DW As Integer, ByRef x() As Double, ByRef y() As Double)
        ' Only indices 0..2·DW are filled and read.
        Dim Filter(0 To 2 * DW + 1) As Double
        Dim i, j, N2 As Integer
        Dim work As Double
        Dim FilterNorm As Double
        Dim k As Integer

        If (s = "RECT") Then
            ' Sum of the weights is (2·DW+1)·0.5/DW, e.g. 1.25 for DW=2.
            For i = -DW To DW
                ' Each weight is 0.5 / DW, so DW must be at least 1.
                Filter(i + DW) = 0.5 / DW
            Next i
        ElseIf (s = "SAVGO") Then
            ' Quadratic Savitzky-Golay smoothing; for DW=2 the norm is 15·7/3 = 35 and the weights
            ' are −3, 12, 17, 12, −3 over 35, summing to 1.
            FilterNorm = (4 * DW ^ 2 - 1) * (2.0 * DW + 3) / 3
            For i = -DW To DW
                Filter(i + DW) = (3.0 * DW * (DW + 1.0) - 1 - 5 * i ^ 2) / FilterNorm
            Next i

        ElseIf (s = "RC") Then
            ' The weight is 1 at i=0 and exp(0.0159·i) toward earlier samples; later samples get
            ' 0, and the sum is not normalised.
            For i = -DW To 0
                Filter(i + DW) = Math.Exp(0.0159 * i)
            Next i
            For i = 1 To DW
                Filter(i + DW) = 0.0#
            Next i

        ElseIf (s = "INTEG") Then
            ' Weights run from −1 to +1 linearly, so a constant input sums to zero.
            For i = -DW To DW
                Filter(i + DW) = i / DW
            Next i
        End If

        N2 = M * N

        ' Terms that fall outside 0..N2−1 are skipped without rescaling, so the first and last DW
        ' outputs use partial windows; an unrecognised s leaves every weight 0 and y all zeros.
        For i = 0 To N2 - 1
            work = 0.0#
            For j = -DW To DW
                k = j + i
                If (k >= 0 And k < N2) Then
                    work = work + x(k) * Filter(j + DW)
                End If
            Next j
            y(i) = work

        Next i
    End Sub

End Module
