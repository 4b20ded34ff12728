''' <summary>
''' Multiplies the three typed values by 1e-6, shows the product to three decimals, and copies it
''' into Form1's TextBox13 or TextBox14 when mode names that box.
''' </summary>
Public Class Form4
    'Zo*Co・Co*Zin の計算窓  R・C・f0 = 基本周期を単位とした時定数
    Public mode As String = "Window"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'R(Ω)×C(pF)×f0(MHz)
        Dim sValue As String = Format(Val(TextBox1.Text) * Val(TextBox2.Text) * Val(TextBox3.Text) * 0.000001, "0.000")
        Label4.Text = "R*C*f0 = " & sValue
        If mode = "TextBox13" Then
            Form1.TextBox13.Text = sValue
        ElseIf mode = "TextBox14" Then
            Form1.TextBox14.Text = sValue
        End If
    End Sub
End Class
