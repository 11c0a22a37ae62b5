' Stand-in for the Windows shell (cmd.exe): runs the line after /C through /bin/sh, with the
' backslashes of Windows paths turned to slashes, and returns its exit code.
Module cmd
    Function Main(args As String()) As Integer
        Dim at = Array.FindIndex(args, Function(a) a.ToUpper() = "/C")
        If at < 0 Then Return 1
        ' Redirections and pipes stay as they are; every other word is quoted for the shell.
        Dim words = args.Skip(at + 1).Select(Function(a) If(a = ">" OrElse a = ">>" OrElse a = "|", a, "'" & a.Replace("\", "/").Replace("'", "'\''") & "'"))
        Dim psi As New ProcessStartInfo("/bin/sh") With {.UseShellExecute = False, .RedirectStandardInput = True}
        Using p = Process.Start(psi)
            p.StandardInput.WriteLine(String.Join(" ", words))
            p.StandardInput.Close()
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function
End Module
