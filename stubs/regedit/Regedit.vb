' Stand-in for Windows' Registry Editor, which these machines lack. Started as "regedit", as "Open
' location" starts it, it shows in a message box the key that the value LastKey of
' HKCU\Software\Microsoft\Windows\CurrentVersion\Applets\Regedit names, with that key's values (name
' and data, one a line), or that the key does not exist.
'
' Waiting for LastKey: Mono keeps the registry in files under ~/.mono/registry. The program that sets
' LastKey writes the change to its file about three seconds later (measured: between 2.5 s and 3 s),
' and this process reads a key's file once, when it first opens the key, and keeps what it read. So
' the stand-in waits four seconds from its start, past that delay, before it opens any key; by then
' LastKey reads as it was written.
Module Regedit

    Sub Main()
        Threading.Thread.Sleep(4000)
        Dim lastKey = CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Applets\Regedit", "LastKey", ""))
        Dim slash = (lastKey & "\").IndexOf("\"c)
        ' The short names of the roots that the program writes.
        Dim root As RegistryKey = Nothing
        Select Case lastKey.Substring(0, slash)
            Case "HKLM" : root = Registry.LocalMachine
            Case "HKCU" : root = Registry.CurrentUser
            Case "HKCR" : root = Registry.ClassesRoot
        End Select
        Dim text = lastKey & vbLf & vbLf
        Using key = If(root Is Nothing, Nothing, root.OpenSubKey(Mid(lastKey, slash + 2)))
            If key Is Nothing Then
                text &= "This key does not exist."
            Else
                For Each name In key.GetValueNames
                    Dim data = key.GetValue(name)
                    If TypeOf data Is Byte() Then data = BitConverter.ToString(CType(data, Byte())).Replace("-", " ")
                    If TypeOf data Is String() Then data = String.Join(" ", CType(data, String()))
                    text &= If(name = "", "(Default)", name) & " = " & data.ToString & vbLf
                Next
            End If
        End Using
        MessageBox.Show(text, "Registry Editor")
    End Sub

End Module
