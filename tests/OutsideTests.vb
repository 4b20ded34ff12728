' The jobs that reach programs or devices outside the program: help pages, printer, screen capture.
Public Class OutsideTests
    ''' <summary>
    ''' Installs a fake xdg-open that records its arguments, then clicks Version and English and
    ''' checks both the version message and the help page that was handed to the opener.
    ''' </summary>
    <Fact>
    Public Sub HelpMenuShowsTheVersionAndOpensTheEnglishPageThroughExplorer()
        Dim dir As String = Scratch()
        Dim opener As String = Path.Combine(dir, "xdg-open")
        ' The script writes every argument it gets into the file "opened" in the scratch folder,
        ' so the page the program asks to open can be read back.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & dir & "/opened""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & opener).WaitForExit()
        ' Putting the scratch folder first in PATH makes this script win over any system xdg-open.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim version As List(Of String) = Nothing
        OnUi(Sub()
                 Dim f As Form1 = ShownForm1()
                 version = Answering({}, Sub() f.VersionToolStripMenuItem.PerformClick())
                 f.EnglishToolStripMenuItem.PerformClick()
                 f.Close()
             End Sub)
        Assert.StartsWith("Version:V.1.00", version.Single())
        Dim opened As String = Path.Combine(dir, "opened")
        ' The page is opened by another process, so this polls for up to 100 × 100 ms = 10 s.
        ' Requiring a non-zero length skips a file that exists but has not yet been written by
        ' echo.
        For i As Integer = 1 To 100
            If File.Exists(opened) AndAlso File.ReadAllText(opened).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Dim page As String = File.ReadAllText(opened).Trim()
        Assert.EndsWith("/TransmitReceiveHelpE.mht", page)
        Assert.Contains("Graph panels", File.ReadAllText(page))
    End Sub

    <Fact>
    Public Sub PrintMenuPrintsTheGraphsToThePdfPrinter()
        Scratch()
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Counting the PDFs already there means only a new file can pass. A missing folder counts
        ' as 0.
        Dim before As Integer = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs, "*.pdf").Length, 0)
        OnUi(Sub()
                 Dim f As Form1 = ShownForm1()
                 f.Button2.PerformClick()
                 f.ToolStripMenuItem28.PerformClick()
                 f.Close()
             End Sub)
        ' Printing finishes outside the program, so this waits up to 300 × 100 ms = 30 s for the
        ' count to rise.
        For i As Integer = 1 To 300
            If Directory.Exists(pdfs) AndAlso Directory.GetFiles(pdfs, "*.pdf").Length > before Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(Directory.GetFiles(pdfs, "*.pdf").Length > before)
    End Sub

    <Fact>
    Public Sub CaptureAllGraphsSavesAnImageOfTheGraphs()
        Dim dir As String = Scratch()
        Dim picture As String = Path.Combine(dir, "graphs.bmp")
        OnUi(Sub()
                 Dim f As Form1 = ShownForm1()
                 f.Button2.PerformClick()
                 ' An empty folder: Mono's file view makes no thumbnails, whose thread can deadlock the closing dialog.
                 f.SaveFileDialog1.InitialDirectory = dir
                 Answering({picture}, Sub() f.ToolStripMenuItem27.PerformClick())
                 Dim image As Image = CType(Field(f, "CapImage"), Image)
                 ' The capture is 4 pixels narrower than the form and spans from PictureBox1's top
                 ' to PictureBox12's bottom, less 2.
                 Assert.Equal(f.Width - 4, image.Width)
                 Assert.Equal(f.PictureBox12.Bottom - f.PictureBox1.Top - 2, image.Height)
                 Assert.True(Clipboard.ContainsImage())
                 f.Close()
             End Sub)
        ' Using releases the saved file once its format has been checked as BMP.
        Using saved As Image = Image.FromFile(picture)
            Assert.Equal(Imaging.ImageFormat.Bmp, saved.RawFormat)
        End Using
    End Sub
End Class
