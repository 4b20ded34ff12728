''' <summary>
''' Frequency-domain helpers for a complex signal kept as a real array x and an imaginary array y.
''' calcFFT transforms x and y in place and returns bins in natural order, but only when N is a
''' power of two. The window routines, dispatched by selWind, and genSinWave also change their
''' arrays in place. CalcFilter reads a spectrum and writes a shaped copy to x2 and y2. calcAbs
''' writes magnitudes to z, and calcMaxMin finds the range of any array.
''' </summary>
Module mdFFT
    '****************************************************************
    Sub CalcFilter(s, ByRef x, ByRef y, ByRef x2, ByRef y2, HPf, LPf, N, M, delay)
        ' Leaves x and y unchanged and builds the filtered spectrum in x2 and y2. If s matches no
        ' Case, x2 and y2 keep whatever they held before. The parameters have no types, so all
        ' four arrays are indexed late-bound and must each hold at least N elements.
        Dim i As Integer, iL As Integer, iH As Integer
        Dim amp As Double, arg As Double, delta As Double
        Dim ratio As Double, offset As Double, gntL As Double

        ' The phase shift is scaled by delay here, and each sloped case below adds it once per
        ' slope step (1, 2, 3 or 4 times).
        offset = -delay * (-HPf * 3.1415 / CDbl(M) + (1 / LPf) / CDbl(M))
        delta = 2 * Math.PI / N
        ' This converts frequency to a bin index, assuming M is the sampling rate.
        iL = HPf * CDbl(N) / CDbl(M)
        ' Both bin indices are Integers, so the products are rounded. With HPf=100, N=1024 and
        ' M=44100 the value 2.32 gives iL=2, and LPf=5000 gives 116.1, so iH=116.
        iH = LPf * CDbl(N) / CDbl(M)

        ' The -3dB to -24dB cases split each bin into magnitude and phase, scale the magnitude and
        ' add a fixed angle, then rebuild the real and imaginary parts. Together this is one
        ' complex multiplication per bin.
        Select Case s
            '矩形窓
            Case "RECTANG"
                For i = 0 To N - 1
                    ' Bins iL through iH are kept, inclusive. Every bin above iH is zeroed,
                    ' including the upper half of the arrays.
                    If i < iL Or i > iH Then
                        x2(i) = 0
                        y2(i) = 0
                    Else
                        x2(i) = x(i)
                        y2(i) = y(i)
                    End If
                Next i
                '窓なし
            Case "NON"
                ' Every bin is copied unchanged, so x2 and y2 become exact copies of x and y.
                For i = 0 To N - 1
                    x2(i) = x(i)
                    y2(i) = y(i)
                Next i
                '-3dB
            Case "-3dB"
                '0Hz以下
                If iL = 0 Then
                    For i = 0 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        ' An empty bin has amp 0 and Atan2(0,0) returns 0, so it stays zero after
                        ' the rotation.
                        arg = Math.Atan2(y(i), x(i))

                        ' At i=iH the ratio is 10^-0.15, about 0.708, which is -3dB. The same
                        ' pattern gives 0.501 (-6dB), 0.251 (-12dB) and 0.063 (-24dB) in the cases
                        ' below. iH must be above zero.
                        ratio = 10 ^ (-0.15 * i / iH)
                        amp = amp * ratio
                        ' offset does not depend on i, so every bin turns by the same angle. Only
                        ' the phase changes here, not the magnitude.
                        arg = arg + offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    '0Hzより大きい
                Else
                    ' This starts at bin 1 because gntL divides by i. Bin 0 is then cleared after
                    ' the loop.
                    For i = 1 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))
                        ' The high-pass slope mirrors the low-pass one, so at i=iL gntL also
                        ' equals 10^-0.15.
                        gntL = 10 ^ (-0.15 * iL / i)
                        ' Worked example with iL=4 and iH=100: at bin 2, gntL is 10^-0.3, about
                        ' 0.501, and the low-pass term is 10^-0.003, about 0.993, so ratio is
                        ' about 0.498. Far above iL, gntL approaches 1.
                        ratio = 10 ^ (-0.15 * i / iH) * gntL
                        amp = amp * ratio
                        arg = arg + offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    ' The loop starts at 1 and never writes bin 0, so these two lines are the only
                    ' place it is set.
                    x2(0) = 0
                    y2(0) = 0
                End If
                '-6dB
            Case "-6dB"
                '0Hz以下
                If iL = 0 Then
                    For i = 0 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))

                        ratio = 10 ^ (-0.3 * i / iH)
                        amp = amp * ratio
                        arg = arg + 2 * offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    '0Hzより大きい
                Else
                    For i = 1 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))
                        gntL = 10 ^ (-0.3 * iL / i)
                        ratio = 10 ^ (-0.3 * i / iH) * gntL
                        amp = amp * ratio
                        arg = arg + 2 * offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    x2(0) = 0
                    y2(0) = 0
                End If
            Case "-12dB"
                '0Hz以下
                If iL = 0 Then
                    For i = 0 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))

                        ratio = 10 ^ (-0.6 * i / iH)
                        amp = amp * ratio
                        arg = arg + 3 * offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    '0Hzより大きい
                Else
                    For i = 1 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))
                        gntL = 10 ^ (-0.6 * iL / i)
                        ratio = 10 ^ (-0.6 * i / iH) * gntL
                        amp = amp * ratio
                        arg = arg + 3 * offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    x2(0) = 0
                    y2(0) = 0
                End If
            Case "-24dB"
                '0Hz以下
                If iL = 0 Then
                    For i = 0 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))

                        ratio = 10 ^ (-1.2 * i / iH)
                        amp = amp * ratio
                        arg = arg + 4 * offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    '0Hzより大きい
                Else
                    For i = 1 To N - 1
                        amp = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
                        arg = Math.Atan2(y(i), x(i))
                        gntL = 10 ^ (-1.2 * iL / i)
                        ratio = 10 ^ (-1.2 * i / iH) * gntL
                        amp = amp * ratio
                        arg = arg + 4 * offset
                        x2(i) = amp * Math.Cos(arg)
                        y2(i) = amp * Math.Sin(arg)
                    Next i
                    x2(0) = 0
                    y2(0) = 0
                End If
                'ガウス窓
            Case "GAUSS"
                '0Hz以下
                If iL = 0 Then
                    ' Real and imaginary parts are scaled by the same real factor, so the Gaussian
                    ' shapes keep each bin's phase and add no offset.
                    For i = 0 To N - 1
                        ' At i=iH the Gaussian factor is exp(-0.5), about 0.607, times the 0.399
                        ' scale.
                        x2(i) = x(i) * 0.399 * Math.Exp(-((i / iH) ^ 2) / 2)
                        y2(i) = y(i) * 0.399 * Math.Exp(-((i / iH) ^ 2) / 2)
                    Next i
                    '0Hzより大きい
                Else
                    For i = 1 To N - 1
                        ' The low-side factor exp(-(iL/i)^2/2) is near 0 when i is well below iL,
                        ' equals exp(-0.5) at i=iL, and tends to 1 as i grows. The pass band
                        ' carries 0.399 twice, so it sits lower than in the iL=0 branch.
                        x2(i) = x(i) * 0.399 * 0.399 * Math.Exp(-((i / iH) ^ 2) / 2) * Math.Exp(-((iL / i) ^ 2) / 2)
                        y2(i) = y(i) * 0.399 * 0.399 * Math.Exp(-((i / iH) ^ 2) / 2) * Math.Exp(-((iL / i) ^ 2) / 2)
                    Next i
                    x2(0) = 0
                    y2(0) = 0
                End If
        End Select
    End Sub
    '****************************************************************
    Sub calcFFT(ByRef x() As Double, ByRef y() As Double, N As Integer, id As Integer)
        ' Computes a radix-2 complex transform in place. Each pass halves the butterfly span d,
        ' starting at N/2. In each block of width 2d, the lower element is rotated by a twiddle
        ' before the sum and difference are formed. h tracks where each result belongs, so the
        ' output is reordered after the last pass.
        Dim i As Integer, d As Integer, p As Integer, r As Integer, m As Integer
        ' h records, for each slot, the index its value belongs at. For N=8 it ends as
        ' 0,4,2,6,1,5,3,7, which is the bit-reversed order.
        Dim h(N) As Double
        Dim xFFT As Double, yFFT As Double, th As Double, a As Double, b As Double, z As Double, w As Double

        For i = 0 To N - 1
            h(i) = 0
        Next i

        d = N / 2
        th = 2 * Math.PI / N
        ' N must be a power of two, so d runs exactly N/2, N/4, ... down to 1. Assigning 0.5 to
        ' the Integer d then rounds it to 0 (VB rounds halves to even), which ends the loop.
        Do While (d >= 1)
            r = N - 1
            p = 2 * d
            For m = 0 To r Step p
                Dim n2 As Integer
                Dim f As Integer

                n2 = N / 4
                ' h(m) for the block start was set on the previous pass, and halving it gives the
                ' twiddle index f for this block.
                f = h(m) / 2
                Dim g As Integer
                g = f + N / 2
                a = Math.Cos(th * f)
                ' id multiplies only the sine, so the sign of id chooses the rotation direction.
                b = Math.Sin(id * th * f)
                For i = m To (m + d - 1)
                    Dim ip As Integer
                    ip = i + d
                    ' These two lines form the complex product (x+iy)(a+ib) for the lower element.
                    xFFT = x(ip) * a - y(ip) * b
                    yFFT = y(ip) * a + x(ip) * b

                    ' x(ip) and y(ip) must be written from the old x(i) and y(i) first. Reversing
                    ' these pairs would use the already updated sum.
                    x(ip) = x(i) - xFFT
                    y(ip) = y(i) - yFFT
                    x(i) = x(i) + xFFT
                    y(i) = y(i) + yFFT
                    h(i) = f
                    ' Setting h(ip) N/2 above h(i) means that when the next pass halves these
                    ' values, the lower block's twiddle index is N/4 above the upper block's.
                    ' After the last pass they are the final positions.
                    h(ip) = f + N / 2
                Next i
            Next m
            d = d / 2
        Loop
        ' Only id<0 divides by N. With id>0 the sums stay unscaled. Every element gets the same
        ' divisor, so scaling before the reorder gives the same result.
        If (id < 0) Then
            For i = 0 To N - 1
                x(i) = x(i) / N
                y(i) = y(i) / N
            Next i
        End If
        For i = 0 To N - 1
            Dim j As Integer
            j = h(i)
            ' The swap happens only when i<j, so each pair is exchanged once. Swapping on both
            ' visits would undo it.
            If (i < j) Then
                z = x(i)
                x(i) = x(j)
                x(j) = z

                w = y(i)
                y(i) = y(j)
                y(j) = w
            End If
        Next i
    End Sub
    '****************************************************************
    Sub selWind(ByRef x() As Double, ByRef y() As Double, N As Integer, win As Integer)
        ' Codes 1 to 5 choose a window, and any other value leaves x and y unweighted. Codes 2 and
        ' 3 call routines with identical formulas, so they give the same weights.
        Select Case win
            Case 1
                windHamming(x, y, N)
            Case 2
                windHanning(x, y, N)
            Case 3
                windHann(x, y, N)
            Case 4
                windBlackman(x, y, N)
            Case 5
                windBlackmanHarris(x, y, N)
        End Select
    End Sub
    '****************************************************************
    Sub windBlackmanHarris(ByRef x() As Double, ByRef y() As Double, N As Integer)
        ' Each complex sample is weighted by a four-term cosine sum. The angle step is 2π/N, so
        ' the weights repeat with period N, as in the other windows here.
        Dim i As Integer
        Dim w As Double
        Dim d As Double
        w = 2 * Math.PI / N
        For i = 0 To N - 1
            ' The window samples are taken at i-1, so index 0 uses the angle -w.
            d = 0.355875 - 0.48829 * Math.Cos(w * (i - 1)) _
                + 0.14128 * Math.Cos(2 * w * (i - 1)) _
                - 0.01688 * Math.Cos(3 * w * (i - 1))
            y(i) = d * y(i)
            x(i) = d * x(i)
        Next i
    End Sub
    '****************************************************************
    Sub windBlackman(ByRef x() As Double, ByRef y() As Double, N As Integer)
        Dim i As Integer
        Dim w As Double
        Dim d As Double
        w = 2 * Math.PI / N
        For i = 0 To N - 1
            ' At i=1 the angle is 0, so d = 0.42-0.5+0.08 = 0. At i=N/2+1 the angle is π, so d =
            ' 1.
            d = 0.42 - 0.5 * Math.Cos(w * (i - 1)) + 0.08 * Math.Cos(2 * w * (i - 1))
            y(i) = d * y(i)
            x(i) = d * x(i)
        Next i
    End Sub
    '****************************************************************
    Sub windHann(ByRef x() As Double, ByRef y() As Double, N As Integer)
        Dim i As Integer
        Dim th As Double
        th = 2 * Math.PI / N
        For i = 0 To N - 1
            ' The weight is 0 at i=1 and 1 at i=N/2+1. For example, N=8 and i=3 give angle π/2 and
            ' weight 0.5.
            x(i) = 0.5 * x(i) * (1 - Math.Cos(th * (i - 1)))
            y(i) = 0.5 * y(i) * (1 - Math.Cos(th * (i - 1)))
        Next i
    End Sub
    '****************************************************************
    Sub windHanning(ByRef x() As Double, ByRef y() As Double, N As Integer)
        Dim i As Integer
        Dim th As Double
        th = 2 * Math.PI / N
        For i = 0 To N - 1
            ' Uses the same formula as windHann, so the two produce identical output.
            x(i) = 0.5 * x(i) * (1 - Math.Cos(th * (i - 1)))
            y(i) = 0.5 * y(i) * (1 - Math.Cos(th * (i - 1)))
        Next i
    End Sub
    '****************************************************************
    Sub windHamming(ByRef x() As Double, ByRef y() As Double, N As Integer)
        Dim i As Integer
        Dim th As Double
        th = 2 * Math.PI / N
        For i = 0 To N - 1
            ' The weight is 0.54-0.46 = 0.08 at i=1 and 1.0 at i=N/2+1, so no sample is fully
            ' zeroed.
            x(i) = x(i) * (0.54 - 0.46 * Math.Cos(th * (i - 1)))
            y(i) = y(i) * (0.54 - 0.46 * Math.Cos(th * (i - 1)))
        Next i
    End Sub
    '****************************************************************
    Sub calcAbs(ByRef x() As Double, ByRef y() As Double, ByRef z() As Double, N As Integer)
        ' The loop runs to N inclusive, so x, y and z each need N+1 elements. z(i) receives the
        ' magnitude of element i.
        Dim i As Integer
        For i = 0 To N
            z(i) = Math.Sqrt(x(i) ^ 2 + y(i) ^ 2)
        Next i
    End Sub
    '****************************************************************
    Sub calcMaxMin(ByRef x() As Double, N As Integer, ByRef max As Double, ByRef min As Double)
        ' Scans x(0) through x(N-1). x(0) is always read, so with N of 1 or less, max and min both
        ' equal x(0).
        Dim i As Integer

        max = x(0)
        min = x(0)
        For i = 1 To N - 1
            If x(i) > max Then
                max = x(i)
            End If
            If x(i) < min Then
                min = x(i)
            End If
        Next i
    End Sub
    '****************************************************************
    Sub genSinWave(f As Double, k As Double, phi As Double, ByRef x() As Double, N As Short)
        ' Adds to x rather than assigning, so repeated calls sum several tones; x must be cleared
        ' first for a single tone. f counts cycles per N samples: with f=2 and N=8, the phase
        ' advances π/2 per sample. Because of i-1, index 1 has phase phi. N and i are Short, so N
        ' cannot exceed 32767.
        Dim i As Short
        Dim w As Double

        w = 2 * Math.PI * f
        For i = 0 To N - 1
            x(i) = x(i) + k * Math.Sin(w * (i - 1) / N + phi)
        Next i
    End Sub
End Module
