Imports System.IO

''' <summary>
''' What the windows share: the program's folder, the interface language, the theme colours, the
''' browsers' profile folders and the helpers that format, open and prompt.
''' </summary>
Public Module Common

    ''' <summary>The folder of App.exe, without a trailing separator.</summary>
    Public startPath As String = Path.GetDirectoryName(GetType(Common).Assembly.Location)

    ' The saved language is loaded before any window reads a text.
    Public xdL As XmlDocument = LoadLang(My.Settings.lang)
    Public xeL As XmlElement = xdL("LANG_TEXT")

    ''' <summary>Theme colours by name ("banner", "main"), filled by SetTheme.</summary>
    Public theme As New Dictionary(Of String, Color)

    ''' <summary>Set by the cancel click, read by the running scan.</summary>
    Public canceled As Boolean

    ''' <summary>Bytes found by a scan or freed by a clean.</summary>
    Public resSize As Long

    ' The default profile folders of Chrome, Edge and Firefox, where Windows keeps them.
    Public gcDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Google\Chrome\User Data\Default"
    Public meDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Microsoft\Edge\User Data\Default"
    Public mfDataPath As String = FirefoxProfile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))

    Private Function LoadLang(code As String) As XmlDocument
        Dim xd As New XmlDocument
        xd.Load(startPath & "\langs\" & code & ".xml")
        Return xd
    End Function

    ''' <summary>
    ''' The folder of the Firefox profile that profiles.ini under root's Mozilla\Firefox marks as
    ''' default, else its first profile; Nothing when there is none.
    ''' </summary>
    Function FirefoxProfile(root As String) As String
        Dim ini = root & "\Mozilla\Firefox\profiles.ini"
        If Not File.Exists(ini) Then Return Nothing
        Dim first As String = Nothing, cur As String = Nothing, relative = True
        For Each line In File.ReadAllLines(ini)
            If line.StartsWith("[") Then
                cur = Nothing : relative = True
            ElseIf line.StartsWith("IsRelative=") Then
                relative = line.EndsWith("1")
            ElseIf line.StartsWith("Path=") Then
                cur = line.Substring(5).Replace("/", "\")
                If relative Then cur = root & "\Mozilla\Firefox\" & cur
                If first Is Nothing Then first = cur
            ElseIf line = "Default=1" AndAlso cur IsNot Nothing Then
                Return cur
            End If
        Next
        Return first
    End Function

    ''' <summary>The text of key in the current language; the key itself when the language lacks it.</summary>
    Public Function LangText(key As String) As String
        Dim x = xeL(key)
        If x Is Nothing Then Return key
        Return x.InnerText
    End Function

    ''' <summary>Opens an address, file or folder with the system's handler: the shell's on Windows, xdg-open elsewhere.</summary>
    Public Sub OpenRes(address As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Process.Start(address)
        Else
            Process.Start("xdg-open", """" & address & """")
        End If
    End Sub

    ''' <summary>A byte count in B, KB, MB or GB, for example 1536 gives "1.5 KB".</summary>
    Public Function IntelligentSize(bytes As Long) As String
        If bytes < 1024 Then Return bytes & " B"
        If bytes < 1048576 Then Return Format(bytes / 1024, "0.##") & " KB"
        If bytes < 1073741824 Then Return Format(bytes / 1048576, "0.##") & " MB"
        Return Format(bytes / 1073741824, "0.##") & " GB"
    End Function

    ''' <summary>A time span in seconds with its units, for example 125 gives "2 min 5 s" in English.</summary>
    Public Function GetTimeWithUnit(seconds As Long) As String
        If seconds < 60 Then Return seconds & LangText("second")
        If seconds < 3600 Then Return seconds \ 60 & LangText("minute") & " " & seconds Mod 60 & LangText("second")
        Return seconds \ 3600 & LangText("hour") & " " & seconds Mod 3600 \ 60 & LangText("minute")
    End Function

    ''' <summary>Shows text in the form's wait label, centred, with the wait cursor.</summary>
    Public Sub WaitPrompt(text As String, form As Form, label As Label)
        label.Text = text
        label.Location = New Point((form.ClientSize.Width - label.Width) \ 2, (form.ClientSize.Height - label.Height) \ 2)
        label.Visible = True
        label.BringToFront()
        form.Cursor = Cursors.WaitCursor
        Application.DoEvents()
    End Sub

    ''' <summary>Hides the wait label that WaitPrompt showed.</summary>
    Public Sub AfterPrompt(form As Form, label As Label)
        label.Visible = False
        form.Cursor = Cursors.Default
    End Sub

    ''' <summary>Re-translates the open main window after the language changed.</summary>
    Public Sub ReloadInterfacesWithLang()
        For Each f In Application.OpenForms.OfType(Of Main).ToList
            f.LoadLangText()
        Next
    End Sub

End Module

''' <summary>
''' Sorts list items by one column's text, or by their byte counts where both cells carry a
''' "BYNUM&lt;bytes&gt;" Tag.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private ReadOnly column As Integer
    Private ReadOnly order As SortOrder

    Public Sub New(column As Integer, order As SortOrder)
        Me.column = column
        Me.order = order
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim a = CType(x, ListViewItem).SubItems(column), b = CType(y, ListViewItem).SubItems(column)
        Dim result As Integer
        If a.Tag Like "BYNUM*" AndAlso b.Tag Like "BYNUM*" Then
            result = CLng(a.Tag.ToString.Substring(5)).CompareTo(CLng(b.Tag.ToString.Substring(5)))
        Else
            result = String.Compare(a.Text, b.Text)
        End If
        If order = SortOrder.Descending Then Return -result
        Return result
    End Function
End Class

''' <summary>A menu renderer that paints the item under the mouse in one colour.</summary>
Public Class CMSMouseOverColorRenderer
    Inherits ToolStripProfessionalRenderer

    Private ReadOnly color As Color

    Public Sub New(color As Color)
        Me.color = color
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
        If e.Item.Selected Then
            Using b As New SolidBrush(color)
                e.Graphics.FillRectangle(b, New Rectangle(Point.Empty, e.Item.Size))
            End Using
        Else
            MyBase.OnRenderMenuItemBackground(e)
        End If
    End Sub
End Class
