' Stand-in for the maker's TSSFL.TFile shell helpers. Windows' properties sheet is not to be had,
' so ShowProperty shows the facts of the file or folder in a message instead.
Imports System.IO

Namespace TSSFL

    Public Class TFile
        ''' <summary>
        ''' Opens a folder with the system's handler (xdg-open, as Mono's own shell handling fails here).
        ''' </summary>
        Public Shared Sub ExecFileFolder(path As String)
            Process.Start("xdg-open", """" & path.Replace("\"c, "/"c) & """")
        End Sub

        ''' <summary>
        ''' Shows name, place, size, dates and attributes of a file or folder, owned by the window of handle.
        ''' </summary>
        Public Shared Sub ShowProperty(handle As IntPtr, path As String)
            Dim info As FileSystemInfo
            Dim size As Long
            If Directory.Exists(path) Then
                Dim di As New DirectoryInfo(path)
                For Each f In di.GetFiles("*", SearchOption.AllDirectories)
                    size += f.Length
                Next
                info = di
            Else
                Dim fi As New FileInfo(path)
                size = fi.Length
                info = fi
            End If
            MessageBox.Show(Control.FromHandle(handle), "Name: " & info.Name & vbCrLf &
                "Location: " & IO.Path.GetDirectoryName(info.FullName) & vbCrLf &
                "Size: " & Format(size, "#,0") & " bytes" & vbCrLf &
                "Created: " & info.CreationTime & vbCrLf &
                "Modified: " & info.LastWriteTime & vbCrLf &
                "Accessed: " & info.LastAccessTime & vbCrLf &
                "Attributes: " & info.Attributes.ToString, info.Name)
        End Sub
    End Class

End Namespace
