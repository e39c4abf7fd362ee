' What the tests share: a started main window, answers to its modal boxes, and a record of what it
' hands to the system's handler (a stand-in xdg-open on PATH that writes each address to a file).
Module Ui

    Public ReadOnly Home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Private ReadOnly openLog As String = Path.Combine(Path.GetTempPath(), "opened-" & Process.GetCurrentProcess.Id)

    Sub New()
        Dim bin = Directory.CreateDirectory(openLog & ".bin").FullName
        File.WriteAllText(bin & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & openLog & """" & vbLf)
        Process.Start("chmod", "+x " & bin & "/xdg-open").WaitForExit()
        ' The vault stand-in that the build puts beside the project's stubs.
        Dim vault = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/vaultcmd/bin/Release/net48"))
        Environment.SetEnvironmentVariable("PATH", bin & ":" & vault & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>A main window as the program starts it, shown and built.</summary>
    Function NewMain() As Main
        Dim m As New Main
        m.Show()
        Application.DoEvents()
        Return m
    End Function

    ''' <summary>An empty folder at path.</summary>
    Function NewFolder(path As String) As String
        If Directory.Exists(path) Then Directory.Delete(path, True)
        Return Directory.CreateDirectory(path).FullName
    End Function

    ''' <summary>Adds a checked item to the list as a scan lists a trace at location, with a size where one is given.</summary>
    Function AddItem(m As Main, location As String, Optional bytes As Long = -1) As ListViewItem
        Dim item = m.tlv.Items.Add("Recent documents", 0)
        item.SubItems.Add(location.Substring(4))
        item.SubItems.Add(bytes & " B").Tag = "BYNUM" & bytes
        item.Tag = New Dictionary(Of String, String) From {{"location", location}, {"type.lang", "prv.wma.rd"}}
        item.Checked = True
        Return item
    End Function

    ''' <summary>Scans the kinds named, with every other kind unchecked.</summary>
    Sub ScanOnly(m As Main, ParamArray kinds() As String)
        Click(m.tsmiNone)
        For Each k In kinds
            m.ttv.Nodes(k.Substring(0, k.LastIndexOf("."))).Nodes(k).Checked = True
        Next
        m.bScan.PerformClick()
    End Sub

    ''' <summary>Clicks a menu item as a user does, through its menu's ItemClicked.</summary>
    Sub Click(item As ToolStripItem)
        item.Owner.GetType.GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item.Owner, {New ToolStripItemClickedEventArgs(item)})
    End Sub

    ''' <summary>Calls a handler of the window that no control of the test can reach.</summary>
    Sub Raise(m As Main, handler As String, ParamArray args() As Object)
        m.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(m, args)
    End Sub

    ''' <summary>Runs action, closing each modal box it opens with result; gives the boxes' texts.</summary>
    Function Answer(result As DialogResult, action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList
                                       If f.Modal Then texts.Add(f.Text & "|" & BoxText(f)) : f.DialogResult = result
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Runs action, answering its save dialog with path.</summary>
    Sub SaveAs(path As String, action As Action)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                       f.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".txt") AndAlso Not c.Text.Contains("(")).Text = path
                                       f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
    End Sub

    Private Function BoxText(f As Form) As String
        Dim field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field Is Nothing Then Return String.Join("|", f.Controls.Cast(Of Control).Select(Function(c) c.Text))
        Return CStr(field.GetValue(f))
    End Function

    ''' <summary>The addresses handed to the system's handler since the last call, once there are count of them.</summary>
    Function Opened(count As Integer) As List(Of String)
        Dim lines As New List(Of String), deadline = Now.AddSeconds(5)
        Do
            Threading.Thread.Sleep(100)
            If File.Exists(openLog) Then lines = File.ReadAllLines(openLog).ToList
        Loop Until lines.Count >= count OrElse Now > deadline
        File.Delete(openLog)
        Return lines
    End Function

End Module
