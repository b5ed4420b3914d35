' Stands in for Windows' Notepad.exe: shows the text file that its command line names in a window titled
' "<name> - Notepad", drawn by Debian's xmessage (x11-utils). The path is read as Windows programs read it:
' backslashes separate its folders; lines may end in CR LF.
Module Program

    Function Main(ByVal args() As String) As Integer
        Dim name As String = String.Join(" ", args).Trim(""""c).Replace("\"c, "/"c)
        Dim info As New ProcessStartInfo("xmessage", {"-title", Path.GetFileName(name) & " - Notepad", "-file", "-"})
        info.RedirectStandardInput = True
        Dim shown As Process = Process.Start(info)
        shown.StandardInput.Write(File.ReadAllText(name).Replace(vbCr, ""))
        shown.StandardInput.Close()
        shown.WaitForExit()
        Return shown.ExitCode
    End Function

End Module
