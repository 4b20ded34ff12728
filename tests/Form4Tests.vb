''' <summary>
''' Form1's calculator dialog is tested through the shared default instances of My.Forms, so each
''' opening re-aims the same Form4. Showing TextBox13's context menu opens Form4 in mode
''' "TextBox13", and its Button1 writes 50, 1000, 1 back as "0.050". TextBox14's menu and
''' ToolStripMenuItem25 switch the mode. In "Window" mode the result only reaches Label4, and
''' TextBox13 keeps its value.
''' </summary>
Public Class Form4Tests
    <Fact>
    Public Sub RightClickOnZoCoOpensForm4WhoseResultReachesTheBox()
        Scratch()
        OnUi(Sub()
                 Dim main As Form1 = My.MyProject.Forms.Form1
                 main.Show()
                 Application.DoEvents()
                 main.TextBox13.ContextMenuStrip.Show(main.TextBox13, Point.Empty)
                 Dim calc As Form4 = My.MyProject.Forms.Form4
                 Assert.True(calc.Visible)
                 Assert.Equal("TextBox13", calc.mode)
                 calc.TextBox1.Text = "50" : calc.TextBox2.Text = "1000" : calc.TextBox3.Text = "1"
                 calc.Button1.PerformClick()
                 Assert.Equal("0.050", main.TextBox13.Text)
                 main.TextBox13.ContextMenuStrip.Close()
                 main.TextBox14.ContextMenuStrip.Show(main.TextBox14, Point.Empty)
                 Assert.Equal("TextBox14", calc.mode)
                 main.TextBox14.ContextMenuStrip.Close()
                 main.ToolStripMenuItem25.PerformClick()
                 Assert.Equal("Window", calc.mode)
                 calc.TextBox1.Text = "100"
                 calc.Button1.PerformClick()
                 Assert.Contains("0.100", calc.Label4.Text)
                 Assert.Equal("0.050", main.TextBox13.Text)
                 calc.Close()
                 main.Close()
             End Sub)
    End Sub
End Class
