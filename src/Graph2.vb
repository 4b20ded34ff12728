''' <summary>
''' Two plotting helpers draw world-coordinate data onto a GDI+ Graphics surface. Graph creates its
''' surface from a PictureBox and leaves the offset and the y flip to the Graphics transform, so its
''' drawing methods only multiply by kx and ky. Its xOld and yOld hold the last world point for
''' LineTo. Graph3 draws on a Graphics passed in and maps each point itself through PCnv, which
''' writes pixel results into shared fields that each drawing method reads right after the call.
''' Graph3 draws only shapes whose converted points fall inside a pixel frame set up by its
''' constructor.
''' </summary>
Public Class Graph
    ''' <summary>
    ''' World coordinates of the last point; LineTo starts its segment here, and both are 0 until a
    ''' point is set.
    ''' </summary>
    Protected xOld As Single
    Protected yOld As Single
    ''' <summary>
    ''' Pixels per world unit. Drawing methods multiply by these, while the offset and the y flip
    ''' live in g's transform.
    ''' </summary>
    Protected kx As Single
    Protected ky As Single
    Protected MyPen As New Pen(Color.Black, 1)
    Protected MyBrush As SolidBrush = New SolidBrush(Color.Black)
    ''' <summary>
    ''' Surface made by the constructor; it stays Nothing if the constructor returns early.
    ''' </summary>
    Protected g As Graphics
    '
    Sub New(ByRef pic As PictureBox, _
                ByVal xmin As Single, ByVal xmax As Single, _
                ByVal ymin As Single, ByVal ymax As Single, _
                ByVal dx As Single, ByVal dy As Single)
        ' A zero-width range would divide by zero below, so the constructor returns before
        ' creating g or setting the scales.
        If xmax = xmin Or ymax = ymin Then Exit Sub
        g = pic.CreateGraphics
        ' Pixels per world unit with a margin of dx on each side.
        kx = (pic.Width - 2 * dx) / (xmax - xmin)
        ' Three dy margins are taken from the height.
        ky = (pic.Height - 3 * dy) / (ymax - ymin)
        ' Moves world (xmin, ymin) to pixel (dx, Height-2dy), and the flip below makes world y
        ' grow upward. Example: a 420x320 box with x 0..10, y 0..5 and 20-pixel margins gives
        ' kx=38, ky=52 and the origin at (20,280), so world (10,5) lands at pixel (400,20).
        g.TranslateTransform(dx - xmin * kx, pic.Height - 2 * dy + ymin * ky)
        g.ScaleTransform(1, -1)
    End Sub
    '// 一般コンストラクタ                             2004/05/29 //
    Sub New(ByRef pic As PictureBox, _
                ByVal xmin As Single, ByVal xmax As Single, _
                ByVal ymin As Single, ByVal ymax As Single)
        ' Maps the range as the seven-argument constructor does, with 20-pixel margins.
        Me.New(pic, xmin, xmax, ymin, ymax, 20.0!, 20.0!)
    End Sub
    '// スケーリングファクタの設定  (鉛筆を下ろさない）    2004/05/29 //
    Sub SetScale(ByVal sx As Single, ByVal sy As Single)
        ' Only the factors change and the constructor's translation stays, so xmin and ymin keep
        ' their pixel place only when they are 0.
        kx = sx
        ky = sy
    End Sub
    '// 原点の移動 (鉛筆を下ろさない)                      2004/06/26 //
    Sub MoveOrigin(ByVal dx As Single, ByVal dy As Single)
        ' The shift is added in the current flipped units, so a positive dy moves the origin up on
        ' screen; repeated calls add up.
        g.TranslateTransform(dx, dy)
    End Sub
    '// ピクチャーボックスのクリア		 (鉛筆を下ろさない) 2004/05/29 //
    Sub Clear(ByVal cl As Color)
        ' Fills the whole surface; the transform does not limit Clear.
        Me.g.Clear(cl)
    End Sub
    '// 座標軸                                            2004/06/05 //
    Sub Axis(ByVal x1 As Double, ByVal x2 As Double, _
             ByVal y1 As Double, ByVal y2 As Double, _
             ByVal cl As Color, ByVal wl As Integer, ByVal index As String)
        ' Width is set for every index, but color is set only inside a matching case; an unknown
        ' index draws nothing.
        MyPen.Width = wl                                   '  線幅の設定
        ' Proper case turns a lowercase 't', 'l' or 'r' into the uppercase form the cases test;
        ' '+' is unaffected.
        index = StrConv(index, vbProperCase)               '  頭文字を大きく
        Select Case index                                  '  座標軸描画
            Case "T"                                       '     上辺での枠
                MyPen.Color = cl
                ' 'T' draws a horizontal line on world y=0 from x1 to x2, plus a vertical line at
                ' x1 from y1 to y2.
                g.DrawLine(MyPen, CSng(kx * x1), ky * 0, CSng(kx * x2), ky * 0)
                g.DrawLine(MyPen, CSng(kx * x1), CSng(ky * y1), CSng(kx * x1), CSng(ky * y2))
            Case "L"
                MyPen.Color = cl                           '   左辺での枠
                ' 'L' puts the horizontal line at y1 instead, and 'R' below puts it at y2.
                g.DrawLine(MyPen, CSng(kx * x1), CSng(ky * y1), CSng(kx * x2), CSng(ky * y1))
                g.DrawLine(MyPen, CSng(kx * x1), CSng(ky * y2), CSng(kx * x1), CSng(ky * y1))
            Case "R"                                       '   右辺での枠
                MyPen.Color = cl
                g.DrawLine(MyPen, CSng(kx * x1), CSng(ky * y2), CSng(kx * x2), CSng(ky * y2))
                g.DrawLine(MyPen, CSng(kx * x1), CSng(ky * y2), CSng(kx * x1), CSng(ky * y1))
            Case "+"                                       '   X,Y座標軸
                MyPen.Color = cl
                ' '+' crosses at the world origin: one line along y=0 and one along x=0.
                g.DrawLine(MyPen, CSng(kx * x1), ky * 0, CSng(kx * x2), ky * 0)
                g.DrawLine(MyPen, kx * 0, CSng(ky * y1), kx * 0, CSng(ky * y2))
        End Select
    End Sub
    '// 点の描画                                          2004/05/29 //
    Sub PutAPoint(ByVal x As Double, ByVal y As Double, _
                  ByVal cl As Color, ByVal wl As Integer)
        MyBrush.Color = cl
        MyPen.Width = wl
        ' Fills a one-unit square at the scaled point and records the world point so that a
        ' following LineTo starts from it.
        g.FillRectangle(MyBrush, CSng(kx * x), CSng(ky * y), 1, 1)
        xOld = x
        yOld = y
    End Sub
    '// 線分の描画                                        2004/05/29 //
    Sub LineTo(ByVal x As Double, ByVal y As Double, _
               ByVal cl As Color, ByVal wl As Integer)
        MyPen.Color = cl
        MyPen.Width = wl
        ' xOld and yOld are world values, so they are scaled here in the same way as the new
        ' point.
        g.DrawLine(MyPen, kx * xOld, ky * yOld, CSng(kx * x), CSng(ky * y))
        xOld = x
        yOld = y
    End Sub
    '// 線分の描画 (2)                                    2005/06/18 //
    Sub Line(ByVal x1 As Double, ByVal y1 As Double, _
             ByVal x2 As Double, ByVal y2 As Double, _
             ByVal cl As Color, ByVal wl As Integer)
        MyPen.Color = cl
        MyPen.Width = wl
        Dim xx1 As Single
        Dim xx2 As Single
        Dim yy1 As Single
        Dim yy2 As Single
        '
        If kx * x1 > 1000000000 Then              ' 整数型への変換誤差対策
            xx1 = 1000000000
        ElseIf kx * x1 < -1000000000 Then
            xx1 = -1000000000
        Else
            xx1 = CInt(kx * x1)
        End If
        If kx * x2 > 1000000000 Then
            xx2 = 1000000000
        ElseIf kx * x2 < -1000000000 Then
            xx2 = -1000000000
        Else
            xx2 = CInt(kx * x2)
        End If
        If ky * y1 > 1000000000 Then
            yy1 = 1000000000
        ElseIf ky * y1 < -1000000000 Then
            yy1 = -1000000000
        Else
            yy1 = CInt(ky * y1)
        End If
        If ky * y2 > 1000000000 Then
            yy2 = 1000000000
        ElseIf ky * y2 < -1000000000 Then
            yy2 = -1000000000
        Else
            yy2 = CInt(ky * y2)
        End If
        '
        If xx1 = xx2 And yy1 = yy2 Then     '  同一点での計算停止する 2005/07/29 //
            Exit Sub
        End If
        g.DrawLine(MyPen, xx1, yy1, xx2, yy2)
        ' The stored end is the unscaled world point that LineTo expects.
        xOld = x2
        yOld = y2
    End Sub
    '// テキストの描画                                    2004/03/06 //
    Sub Drawtext(ByVal s As String, ByVal x As Double, ByVal y As Double, _
                 ByVal cl As Color, ByVal fsize As Integer)
        Dim MyFont As New Font("MS明朝", fsize, FontStyle.Regular)
        MyBrush.Color = cl
        ' With g flipped, text would render upside down. Flipping again restores the y-down
        ' direction, so the y position must be negated to land on the same spot.
        g.ScaleTransform(1, -1)           ' 文字は逆さまになるのでそれを避ける
        g.DrawString(s, MyFont, MyBrush, kx * x, -ky * y)
        MyFont.Dispose()
        ' Undoes the extra flip so later drawing keeps the world orientation.
        g.ScaleTransform(1, -1)
    End Sub
    '// テキストの描画 (角度指定あり)                     2004/05/29 //
    Sub Drawtext(ByVal s As String, ByVal x As Double, ByVal y As Double, _
                 ByVal cl As Color, ByVal fsize As Integer, ByVal fAngle As Integer)
        Dim MyFont As New Font("MS明朝", fsize, FontStyle.Regular)
        MyBrush.Color = cl
        g.ScaleTransform(1, -1)
        ' Moves the origin to the text point in the unflipped space, so the rotation below turns
        ' the text about that point.
        g.TranslateTransform(kx * x, -ky * y)
        g.RotateTransform(fAngle)
        g.DrawString(s, MyFont, MyBrush, 0, 0)
        MyFont.Dispose()
        ' Rotation, translation and flip are undone in the reverse of the order they were applied,
        ' which leaves g's transform as it was.
        g.RotateTransform(-fAngle)
        g.TranslateTransform(-kx * x, ky * y)
        g.ScaleTransform(1, -1)
    End Sub
    '// テキストの描画 (座標からのオフセット指定あり)     2006/07/01 //
    Sub Drawtext(ByVal s As String, ByVal x As Double, ByVal y As Double, _
                 ByVal cl As Color, ByVal fsize As Integer, _
                 ByVal Align As String, ByVal xs As Single, ByVal ys As Single)
        Dim MyFont As New Font("System", fsize, FontStyle.Regular)
        MyBrush.Color = cl
        ' Anchor in the unflipped space set up below, where a larger Y1 is lower on screen.
        Dim X1 As Single = kx * x
        Dim Y1 As Single = -ky * y
        ' Text width is estimated at 0.8*fsize per character.
        Dim w As Single = fsize * Len(s) * 0.8
        '
        g.ScaleTransform(1, -1)
        ' The first letter picks the vertical place: C centres the text on the point, B puts it
        ' above, T below. The second letter picks the horizontal place: L starts xs to the right,
        ' C centres on w, R ends xs to the left. Example: fsize 10 and "ABC" give w=24, so "CC"
        ' moves the text 12 left and 5 up. Any other code leaves the text's top-left corner at the
        ' point.
        Select Case Align
            Case "CL"
                X1 = X1 + xs
                Y1 = Y1 - fsize / 2
            Case "CC"
                X1 = X1 - w / 2
                Y1 = Y1 - fsize / 2
            Case "CR"
                X1 = X1 - xs - w
                Y1 = Y1 - fsize / 2
            Case "BL"
                X1 = X1 + xs
                Y1 = Y1 - fsize - ys
            Case "BC"
                X1 = X1 - w / 2
                Y1 = Y1 - fsize - ys
            Case "BR"
                X1 = X1 - xs - w
                Y1 = Y1 - fsize - ys
            Case "TL"
                X1 = X1 + xs
                Y1 = Y1 + ys
            Case "TC"
                X1 = X1 - w / 2
                Y1 = Y1 + ys
            Case "TR"
                X1 = X1 - xs - w
                Y1 = Y1 + ys
        End Select
        g.DrawString(s, MyFont, MyBrush, X1, Y1)
        MyFont.Dispose()
        g.ScaleTransform(1, -1)
    End Sub
End Class                      ' ------------- end of class graph --------------- ''
'########################################################################################
Public Class Graph3
    ''' <summary>
    ''' Pixel position of the last point, not a world point, set by PutAPoint, DrawLine and
    ''' DrawLineTo.
    ''' </summary>
    Protected xOld As Single
    Protected yOld As Single
    Protected zx As Single                           'Ｘ軸のオフセット
    Protected zy As Single                           'Ｙ軸のオフセット
    ''' <summary>
    ''' Pixel results of the latest PCnv call. Methods read them right after converting, and
    ''' Drawtext changes them in place.
    ''' </summary>
    Protected xx1 As Single
    Protected xx2 As Single
    Protected yy1 As Single
    Protected yy2 As Single
    ''' <summary>
    ''' Frame bounds 2 pixels outside the constructor's rectangle; a point must lie strictly inside
    ''' them to be drawn.
    ''' </summary>
    Protected Lx1 As Single
    Protected Lx2 As Single
    Protected Ly1 As Single
    Protected Ly2 As Single
    Protected kx As Single
    Protected ky As Single
    Protected MyPen As New Pen(Color.Black, 1)
    Protected MyBrush As SolidBrush = New SolidBrush(Color.Black)
    ''' <summary>
    ''' Caller's Graphics; its transform is changed only briefly, for rotated text.
    ''' </summary>
    Protected g As Graphics
    '
    '// 一般コンストラクタ                             2004/05/29 //
    Sub New(ByRef f As Graphics, ByVal x1 As Single, ByVal y1 As Single, _
                ByVal x2 As Single, ByVal y2 As Single, _
                ByVal xn1 As Single, ByVal yn1 As Single, _
                ByVal xn2 As Single, ByVal yn2 As Single)
        Lx1 = x1 - 2      '軸の外に描くのを避ける
        Lx2 = x2 + 2      '軸の外に描くのを避ける
        Ly1 = y1 - 2      '軸の外に描くのを避ける
        Ly2 = y2 + 2      '軸の外に描くのを避ける
        g = f             ' グラフィック
        kx = (x2 - x1) / (xn2 - xn1)      ' Ｘ軸縮小倍率
        ' The negative factor puts large values at the top.
        ky = -(y2 - y1) / (yn2 - yn1)     ' Ｙ軸縮小倍率
        ' Example: pixel box 50..450 by 20..220 for world 0..100 by 0..50 gives kx=4, ky=-4, zx=50
        ' and zy=220, so world (100,50) maps to pixel (450,20) and world (0,0) to pixel (50,220).
        zx = x1 + (-xn1 * kx)             ' Ｘ軸のオフセット
        zy = y2 + (-yn1 * ky)             ' Ｙ軸のオフセット
    End Sub
    '//  座標の変換     2006/01/23                        //
    Sub PCnv(ByVal x1 As Double, ByVal y1 As Double, _
                ByVal x2 As Double, ByVal y2 As Double)
        ' Each value is mapped as offset plus factor times value, clamped to ±1e9 so that CInt
        ' cannot overflow, and rounded to a whole pixel. Callers that need only one point pass
        ' zeros for the second.
        If zx + kx * x1 > 1000000000 Then              ' 整数型への変換誤差対策
            xx1 = 1000000000
        ElseIf zx + kx * x1 < -1000000000 Then
            xx1 = -1000000000
        Else
            xx1 = CInt(zx + kx * x1)
        End If
        If zx + kx * x2 > 1000000000 Then
            xx2 = 1000000000
        ElseIf zx + kx * x2 < -1000000000 Then
            xx2 = -1000000000
        Else
            xx2 = CInt(zx + kx * x2)
        End If
        If zy + ky * y1 > 1000000000 Then
            yy1 = 1000000000
        ElseIf zy + ky * y1 < -1000000000 Then
            yy1 = -1000000000
        Else
            yy1 = CInt(zy + ky * y1)
        End If
        If zy + ky * y2 > 1000000000 Then
            yy2 = 1000000000
        ElseIf zy + ky * y2 < -1000000000 Then
            yy2 = -1000000000
        Else
            yy2 = CInt(zy + ky * y2)
        End If

    End Sub
    '//  座標軸															 2006/07/26 	//'
    Sub DrawAxis(ByVal x1 As Double, ByVal x2 As Double, _
             ByVal y1 As Double, ByVal y2 As Double, _
             ByVal cl As Color, ByVal wl As Integer, ByVal index As String)
        '
        MyPen.Width = wl
        MyPen.Color = cl
        PCnv(x1, y1, x2, y2)                   '  座標変換
        ' Saved because the next PCnv call overwrites the shared fields.
        Dim XX11 As Single = xx1
        Dim XX22 As Single = xx2
        Dim YY11 As Single = yy1
        Dim YY22 As Single = yy2
        ' After this call, xx1 and yy1 hold the pixel position of world (0,0), which the axis
        ' lines below use.
        PCnv(0, 0, 0, 0)                       '  原点の座標変換
        index = StrConv(index, vbProperCase)         '  頭文字を大きく
        Select Case index                                  '  座標軸描画
            Case "T"                                       '     上辺での枠
                ' 'T' draws a horizontal line on world y=0 and a vertical one at x1 from y1 to y2.
                ' 'L' and 'R' put the horizontal line at y1 or y2 instead.
                g.DrawLine(MyPen, XX11, yy1, XX22, yy1)
                g.DrawLine(MyPen, XX11, YY11, XX11, YY22)
            Case "L"
                g.DrawLine(MyPen, XX11, YY11, XX22, YY11)    '   左辺での枠
                g.DrawLine(MyPen, XX11, YY22, XX11, YY11)
            Case "R"                                       '   右辺での枠
                g.DrawLine(MyPen, XX11, YY22, XX22, YY22)
                g.DrawLine(MyPen, XX11, YY22, XX11, YY11)
            Case "+"                                       '   X,Y座標軸
                ' '+' crosses at the converted world origin.
                g.DrawLine(MyPen, XX11, yy1, XX22, yy1)
                g.DrawLine(MyPen, xx1, YY11, xx1, YY22)
        End Select
    End Sub
    '//  枠の描画     2006/01/23                        //
    Sub DrawFrame(ByVal cl As Color, ByVal wl As Integer)
        MyPen.Color = cl
        MyPen.Width = wl
        ' The frame is drawn on the padded bounds, so points exactly on the constructor's
        ' rectangle still pass the strict inside tests.
        g.DrawLine(MyPen, Lx1, Ly1, Lx1, Ly2)
        g.DrawLine(MyPen, Lx2, Ly1, Lx2, Ly2)
        g.DrawLine(MyPen, Lx1, Ly1, Lx2, Ly1)
        g.DrawLine(MyPen, Lx1, Ly2, Lx2, Ly2)
    End Sub
    '//  枠の描画     2006/02/03                    //
    Sub ClearFrame(ByVal cl As Color)
        ' A local brush shadows the shared one, leaving the shared brush's color unchanged, and is
        ' disposed here.
        Dim MyBrush As New SolidBrush(cl)
        g.FillRectangle(MyBrush, Lx1, Ly1, Lx2 - Lx1, Ly2 - Ly1)
        MyBrush.Dispose()
    End Sub
    '//  四角の描画	 2006/01/23                    //
    Sub DrawBox(ByVal x1 As Double, ByVal y1 As Double, _
                ByVal x2 As Double, ByVal y2 As Double, _
                ByVal cl As Color, ByVal wl As Integer)
        PCnv(x1, y1, x2, y2)                                 '座標変換
        ' The box is drawn only if both corners lie strictly inside the frame; otherwise nothing
        ' is drawn and the pen keeps its old color and width.
        If xx1 > Lx1 And xx1 < Lx2 And yy1 > Ly1 And yy1 < Ly2 _
            And xx2 > Lx1 And xx2 < Lx2 And yy2 > Ly1 And yy2 < Ly2 Then
            MyPen.Color = cl
            MyPen.Width = wl
            g.DrawLine(MyPen, xx1, yy1, xx1, yy2)
            g.DrawLine(MyPen, xx2, yy1, xx2, yy2)
            g.DrawLine(MyPen, xx1, yy1, xx2, yy1)
            g.DrawLine(MyPen, xx1, yy2, xx2, yy2)
        End If
    End Sub
    '//  楕円の描画	 2006/01/23                    //
    Sub DrawEllipse(ByVal x1 As Double, ByVal y1 As Double, _
                ByVal x2 As Double, ByVal y2 As Double, _
                ByVal cl As Color, ByVal wl As Integer)
        PCnv(x1, y1, x2, y2)                                 '座標変換
        If xx1 > Lx1 And xx1 < Lx2 And yy1 < Ly2 And yy1 > Ly1 _
         And xx2 > Lx1 And xx2 < Lx2 And yy2 < Ly2 And yy2 > Ly1 Then
            MyPen.Color = cl
            MyPen.Width = wl
            ' The two points are opposite corners in either order; Min and Abs turn them into a
            ' top-left corner and a positive size.
            g.DrawEllipse(MyPen, Math.Min(xx1, xx2), Math.Min(yy1, yy2), Math.Abs(xx2 - xx1), Math.Abs(yy2 - yy1))
        End If
    End Sub
    '//	点の描画	 2006/01/23                    //
    Sub PutAPoint(ByVal x As Double, ByVal y As Double, _
                  ByVal cl As Color, ByVal wl As Integer)
        MyBrush.Color = cl
        MyPen.Width = wl
        ' Only the first pair is used; the zeros fill the unused second point.
        PCnv(x, y, 0, 0)                      '座標変換
        '内部点なら描画
        If xx1 > Lx1 And xx1 < Lx2 And yy1 > Ly1 And yy1 < Ly2 Then
            ' Draws a segment from the stored last pixel position with the pen's current color,
            ' since only its width is set here, and then fills a one-pixel square.
            g.DrawLine(MyPen, xOld, yOld, xx1, yy1)
            g.FillRectangle(MyBrush, xx1, yy1, 1, 1)
        End If
        ' Stored even when the point is outside, so a following DrawLineTo from it draws nothing.
        xOld = xx1
        yOld = yy1
    End Sub
    '//	線分の描画	 2006/01/23                    //
    Sub DrawLine(ByVal x1 As Double, ByVal y1 As Double, _
               ByVal x2 As Double, ByVal y2 As Double, _
               ByVal cl As Color, ByVal wl As Integer)
        PCnv(x1, y1, x2, y2)
        MyPen.Color = cl
        MyPen.Width = wl
        If xx1 > Lx1 And xx1 < Lx2 And yy1 > Ly1 And yy1 < Ly2 _
            And xx2 > Lx1 And xx2 < Lx2 And yy2 > Ly1 And yy2 < Ly2 Then
            g.DrawLine(MyPen, xx1, yy1, xx2, yy2)
        End If
        ' The end point is stored whether or not the segment was drawn.
        xOld = xx2
        yOld = yy2
    End Sub
    '//	線分の描画 (2)       2006/01/23
    Sub DrawLineTo(ByVal x As Double, ByVal y As Double, _
               ByVal cl As Color, ByVal wl As Integer)
        MyPen.Color = cl
        MyPen.Width = wl
        PCnv(x, y, 0, 0)
        ' Both the new point and the stored one must be inside. A point outside therefore breaks
        ' the polyline until two inside points follow one another.
        If xx1 > Lx1 And xx1 < Lx2 And yy1 > Ly1 And yy1 < Ly2 _
           And xOld > Lx1 And xOld < Lx2 And yOld > Ly1 And yOld < Ly2 Then
            g.DrawLine(MyPen, xOld, yOld, xx1, yy1)
        End If
        xOld = xx1
        yOld = yy1
    End Sub
    '// テキストの描画 (座標からのオフセット指定あり)     2006/07/01 //
    Sub Drawtext(ByVal s As String, ByVal x As Double, ByVal y As Double, _
                 ByVal cl As Color, ByVal fsize As Integer, _
                 ByVal Align As String, ByVal xs As Single, ByVal ys As Single)
        Dim W As Single
        Dim MyFont As New Font("System", fsize, FontStyle.Regular)
        MyBrush.Color = cl
        PCnv(x, y, 0, 0)
        ' A full fsize per character is allowed for width.
        W = fsize * Len(s)
        ' Uses the same placement codes as Graph.Drawtext, but in plain pixel coordinates with y
        ' pointing down, so no flip is needed and the shifts go straight into xx1 and yy1.
        Select Case Align
            Case "CL"
                xx1 = xx1 + xs
                yy1 = yy1 - fsize / 2
            Case "CC"
                xx1 = xx1 - W / 2
                yy1 = yy1 - fsize / 2
            Case "CR"
                xx1 = xx1 - xs - W
                yy1 = yy1 - fsize / 2
            Case "BL"
                xx1 = xx1 + xs
                yy1 = yy1 - fsize - ys
            Case "BC"
                xx1 = xx1 - W / 2
                yy1 = yy1 - fsize - ys
            Case "BR"
                xx1 = xx1 - xs - W
                yy1 = yy1 - fsize - ys
            Case "TL"
                xx1 = xx1 + xs
                yy1 = yy1 + ys
            Case "TC"
                xx1 = xx1 - W / 2
                yy1 = yy1 + ys
            Case "TR"
                xx1 = xx1 - xs - W
                yy1 = yy1 + ys
        End Select
        g.DrawString(s, MyFont, MyBrush, xx1, yy1)
        MyFont.Dispose()
    End Sub


    ' //	テキストの描画 (角度指定あり)  2006/01/23
    Sub Drawtext(ByVal s As String, ByVal x As Double, ByVal y As Double, _
                 ByVal cl As Color, ByVal fsize As Integer, ByVal fAngle As Integer)
        Dim MyFont As New Font("MS明朝", fsize, FontStyle.Regular)
        MyBrush.Color = cl
        PCnv(x, y, 0, 0)
        ' Rotation is about the converted point.
        g.TranslateTransform(xx1, yy1)
        g.RotateTransform(fAngle)
        g.DrawString(s, MyFont, MyBrush, 0, 0)
        MyFont.Dispose()
        ' Undoing the rotation and then the translation, in reverse order, returns g's transform
        ' to what the caller set.
        g.RotateTransform(-fAngle)
        g.TranslateTransform(-xx1, -yy1)
    End Sub
End Class
