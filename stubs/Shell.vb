' Stand-in for Visual Basic's Shell where Windows is not the host. Main passes Shell command lines
' for reg.exe, cmd.exe and Explorer, which are not here; W7NPC.vbproj compiles this file only off
' Windows, so Main's calls bind to it. Any other command line (SetACL) goes on to the runtime's Shell.
Module ShellStandIn
    Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Dim words() As String = PathName.Split(" "c)
        If words(0).ToUpper() = "REG" AndAlso words(1).ToUpper() = "DELETE" Then
            ' REG DELETE key /V name /F. Mono keeps the registry per process, so the value is deleted
            ' in this one; /F asks nothing, and a missing value or key is no error.
            Dim key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(words(2).Substring(words(2).IndexOf("\"c) + 1), True)
            If key IsNot Nothing Then key.DeleteValue(words(4), False)
            Return 0
        End If
        ' The Explorer restart: there is no Explorer here to restart.
        If words(0).ToUpper() = "CMD" OrElse PathName.ToLower().EndsWith("\explorer.exe") Then Return 0
        Return Interaction.Shell(PathName, Style, Wait, Timeout)
    End Function
End Module
