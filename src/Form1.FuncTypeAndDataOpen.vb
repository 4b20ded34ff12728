' Selects the radio button that matches a function-type keyword, falling back to the EXT button
' for any keyword it does not list. It also gives DataOpen a one-argument form that forwards to
' the two-argument version.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub SetFuncType(ByVal sFuncType As String)

        ' Keywords are tested in order with exact string equality, so at most one branch runs and
        ' exactly one button is set.
        If sFuncType = "SPIKE" Then
            RadioButton1.Checked = True

        ElseIf sFuncType = "SQUARE" Then
            RadioButton3.Checked = True

        ElseIf sFuncType = "STEP" Then
            RadioButton4.Checked = True

        ElseIf sFuncType = "COS" Then
            RadioButton2.Checked = True

        ElseIf sFuncType = "BURST" Then
            RadioButton5.Checked = True

        ElseIf sFuncType = "EXT" Then
            RadioButton6.Checked = True

        ElseIf sFuncType = "EXPSIN" Then
            RadioButton10.Checked = True

        ElseIf sFuncType = "GAUSIANSIN" Then
            RadioButton11.Checked = True

        ElseIf sFuncType = "CHIRPSIN" Then
            RadioButton12.Checked = True

        ElseIf sFuncType = "CHIRPSQR" Then
            RadioButton13.Checked = True

        ElseIf sFuncType = "SIN" Then
            RadioButton14.Checked = True

        ElseIf sFuncType = "WHITE" Then
            RadioButton15.Checked = True

        ElseIf sFuncType = "PINK" Then
            RadioButton16.Checked = True

        ElseIf sFuncType = "TRIANGLE" Then
            RadioButton33.Checked = True

        Else
            ' Reassigning the ByVal parameter changes only the local copy, never the caller's
            ' string.
            sFuncType = "EXT"
            RadioButton6.Checked = True

        End If

    End Sub

    Private Sub DataOpen(ByVal Index As String)
        ' Passes an empty string as the second argument.
        DataOpen(Index, "")

    End Sub

End Class
