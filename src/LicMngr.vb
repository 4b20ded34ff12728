''' <summary>
''' On load, appends the string from getPCinfos to TextBox1's existing text.
''' </summary>
Public Class LicMngr

    Private Sub LicMngr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ライセンスを発行するためのパソコン情報
        TextBox1.Text = TextBox1.Text & getPCinfos()
    End Sub
End Class
