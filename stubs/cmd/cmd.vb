' Stand-in for the Windows shell (cmd.exe): runs the line after /C through /bin/sh, with the
' backslashes of Windows paths turned to slashes, and returns its exit code.
Module cmd
    Function Main(args As String()) As Integer
        ' The command line as Windows hands it over (commandExecute passes it as one word).
        Dim line = String.Join(" ", args)
        Dim at = line.IndexOf("/C", StringComparison.OrdinalIgnoreCase)
        If at < 0 Then Return 1
        line = line.Substring(at + 2).TrimStart()
        ' As cmd does: a line starting with a quote loses that quote and the last one.
        If line.StartsWith("""") AndAlso line.LastIndexOf(""""c) > 0 Then line = line.Substring(1).Remove(line.LastIndexOf(""""c) - 1, 1)
        Dim psi As New ProcessStartInfo("/bin/sh") With {.UseShellExecute = False, .RedirectStandardInput = True}
        Using p = Process.Start(psi)
            p.StandardInput.WriteLine(line.Replace("\", "/"))
            p.StandardInput.Close()
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function
End Module
