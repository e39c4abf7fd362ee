' Stand-in for Windows' vaultcmd with /listcreds and /deletecreds only, keeping web credentials in a
' plain file of the user's: <ApplicationData>/vaultcmd/webcredentials.txt (~/.config/vaultcmd under
' Mono), one credential a line as resource, a tab, identity. To add one for a try, append such a line.
Module Vaultcmd
    Const VaultName As String = "Web Credentials"

    Function StorePath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "vaultcmd", "webcredentials.txt")
    End Function

    Function ReadLines() As String()
        If File.Exists(StorePath()) Then Return File.ReadAllLines(StorePath())
        Return New String() {}
    End Function

    Sub Main(args As String())
        ' Options are "/name" or "/name:value"; names are matched case-insensitively. A word that
        ' does not start with "/" belongs to the value before it (see the note at /deletecreds).
        Dim opts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim name As String = Nothing
        For Each a In args
            Dim colon = a.IndexOf(":"c)
            If Not a.StartsWith("/") AndAlso name IsNot Nothing Then
                opts(name) &= " " & a
            ElseIf colon < 0 Then
                name = a
                opts(name) = ""
            Else
                name = a.Substring(0, colon)
                opts(name) = a.Substring(colon + 1)
            End If
        Next

        If opts.ContainsKey("/listcreds") Then
            If Not String.Equals(opts("/listcreds"), VaultName, StringComparison.OrdinalIgnoreCase) Then Return
            For Each line In ReadLines()
                Dim tab = line.IndexOf(vbTab)
                If tab < 0 Then Continue For
                Console.WriteLine("Credential schema: Windows Web Password Credential")
                Console.WriteLine("Resource: " & line.Substring(0, tab))
                Console.WriteLine("Identity: " & line.Substring(tab + 1))
                Console.WriteLine("Hidden: No")
                Console.WriteLine("Roaming: No")
                Console.WriteLine()
            Next
            Return
        End If

        If opts.ContainsKey("/deletecreds") AndAlso opts.ContainsKey("/identity") AndAlso opts.ContainsKey("/resource") Then
            Dim target = opts("/resource") & vbTab & opts("/identity")
            Dim lines = ReadLines()
            If Array.IndexOf(lines, target) < 0 Then
                ' Under Mono, Visual Basic's Shell hands a quote that the caller escaped as \" on as a
                ' backslash, and splits the value at a space after it: take the one line that reads so.
                Dim alike = lines.Where(Function(l) l.Replace("""", "\") = target).Distinct().ToArray()
                If alike.Length = 1 Then target = alike(0)
            End If
            Dim kept = lines.Where(Function(l) l <> target).ToList()
            If Not String.Equals(opts("/deletecreds"), VaultName, StringComparison.OrdinalIgnoreCase) OrElse kept.Count = lines.Length Then
                Console.Error.WriteLine("Error: the credential was not found in the vault.")
                Environment.ExitCode = 1
                Return
            End If
            File.WriteAllLines(StorePath(), kept)
            Console.WriteLine("Credential deleted successfully.")
            Return
        End If

        Console.Error.WriteLine("Usage: vaultcmd /listcreds:""Web Credentials"" /all")
        Console.Error.WriteLine("       vaultcmd /deletecreds:""Web Credentials"" /credtype:""Windows Web Password Credential"" /identity:""<identity>"" /resource:""<resource>""")
        Environment.ExitCode = 1
    End Sub
End Module
