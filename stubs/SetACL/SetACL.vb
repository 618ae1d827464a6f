' Stand-in for SetACL.exe, the outside tool that Main unpacks into %windir% and runs before each
' registry write to take ownership of the key and grant the user full access. Mono's registry
' keeps no owner or ACL, so it only reports the action and the object it was given.
Module SetACL
    Function Main(ByVal args() As String) As Integer
        Dim options As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To args.Length - 2 Step 2
            options(args(i)) = args(i + 1)
        Next
        If Not options.ContainsKey("-on") OrElse Not options.ContainsKey("-actn") Then
            Console.WriteLine("Usage: SetACL -on KEY -ot reg -rec yes -actn setowner -ownr n:USER")
            Console.WriteLine("       SetACL -on KEY -ot reg -rec yes -actn ace -ace ""n:USER;p:full""")
            Return 1
        End If
        Console.WriteLine("SetACL: {0} on {1}", options("-actn"), options("-on"))
        Return 0
    End Function
End Module
