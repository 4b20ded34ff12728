' Stand-in for Explorer.exe, the Windows shell, which this machine lacks: the program opens its
' help pages with Shell("Explorer.exe <file>"). This opens the file it is given with the machine's
' default opener (xdg-open), its Windows backslashes turned into slashes.
Module Explorer
    Function Main(ByVal args() As String) As Integer
        Dim target As String = String.Join(" ", args).Replace("\", "/")
        Dim opener As Diagnostics.Process = Diagnostics.Process.Start("xdg-open", """" & target & """")
        opener.WaitForExit()
        Return opener.ExitCode
    End Function
End Module
