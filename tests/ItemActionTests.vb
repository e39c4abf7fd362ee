Imports Microsoft.Win32

''' <summary>
''' These tests cover the item menu (open location, properties, export) and the version check, both
''' from the menu and from the timer.
''' </summary>
Public Class ItemActionTests

    Private ReadOnly recent As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Windows\Recent"
    Private Const RunMRU = "Software\Microsoft\Windows\CurrentVersion\Explorer\RunMRU"

    Public Sub New()
        NewFolder(recent)
        ' The file holds five bytes, so properties show "Size: 5 bytes" and export shows "5 B".
        File.WriteAllText(recent & "/doc.lnk", "12345")
        ' After a scan of these two kinds, item 0 is doc.lnk and item 1 is this RunMRU value, in
        ' the order the export test shows.
        Registry.CurrentUser.CreateSubKey(RunMRU).SetValue("a", "notepad\1")
    End Sub

    Private Shared Sub SelectOnly(m As Main, index As Integer)
        For Each i As ListViewItem In m.tlv.Items
            ' An index of -1 matches no item and so clears the selection.
            i.Selected = i.Index = index
        Next
    End Sub

    <Fact>
    Sub OpenLocation_ActsOnTheSelectedItem()
        Using m = NewMain()
            Assert.Equal({"App|There is no data. Please scan first."}, Answer(DialogResult.OK, Sub() Click(m.tsmiOpenLoc)))
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm")
            SelectOnly(m, -1)
            Assert.Equal({"App|Please select an item first."}, Answer(DialogResult.OK, Sub() Click(m.tsmiOpenLoc)))
            SelectOnly(m, 0)
            Click(m.tsmiOpenLoc)
            ' The folder is expected with "\" turned to "/", as TFile.ExecFileFolder passes paths
            ' to xdg-open.
            Assert.Equal({recent.Replace("\", "/")}, Opened(1))
            SelectOnly(m, 1)
            Click(m.tsmiOpenLoc)
            Assert.Equal("HKCU\" & RunMRU, Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit").GetValue("LastKey"))
            ' A database row has no file or key, so the command is refused for it.
            AddItem(m, "DBR:GC|History|urls|url^:*https://a.example/")
            SelectOnly(m, 2)
            Assert.Equal({"App|This command is not available for this item."}, Answer(DialogResult.OK, Sub() Click(m.tsmiOpenLoc)))
        End Using
    End Sub

    <Fact>
    Sub Properties_ShowsTheFactsOfAFileOrFolder()
        Using m = NewMain()
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm")
            SelectOnly(m, 0)
            Dim box = Answer(DialogResult.OK, Sub() Click(m.tsmiPro)).Single
            ' Message boxes come back as caption|text, and here the caption is the file's name.
            Assert.StartsWith("doc.lnk|Name: doc.lnk", box)
            Assert.Contains("Size: 5 bytes", box)
            SelectOnly(m, 1)
            Assert.Equal({"App|This command is not available for this item."}, Answer(DialogResult.OK, Sub() Click(m.tsmiPro)))
            File.Delete(recent & "/doc.lnk")
            SelectOnly(m, 0)
            ' Once the file is gone, the box names the path listed for the item.
            Assert.Equal({"App|This path does not exist:" & vbCrLf & m.tlv.Items(0).SubItems(1).Text}, Answer(DialogResult.OK, Sub() Click(m.tsmiPro)))
        End Using
    End Sub

    <Fact>
    Sub Export_WritesEveryItem()
        ' A fresh name for each run keeps one run from reading another's export.
        Dim file = Path.GetTempPath & "/export-" & Guid.NewGuid.ToString & ".txt"
        Using m = NewMain()
            Assert.Equal({"App|There is no data. Please scan first."}, Answer(DialogResult.OK, Sub() Click(m.tsmiExport)))
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm")
            SaveAs(file, Sub() Click(m.tsmiExport))
            ' The file holds a header and then one tab-separated line per item; a registry value
            ' has no size and shows N/A.
            Assert.Equal({"Type" & vbTab & "Resource" & vbTab & "Size",
                          "Recent documents" & vbTab & recent & "/doc.lnk" & vbTab & "5 B",
                          "Run history (Start menu)" & vbTab & "HKCU\" & RunMRU & "\a" & vbTab & "N/A"}, IO.File.ReadAllLines(file))
        End Using
    End Sub

    ''' <summary>Runs action while this machine serves body as the latest version file.</summary>
    Private Shared Sub Serving(body As String, action As Action)
        ' Every request, whatever its path, gets the same body; Stop makes the waiting GetContext
        ' throw, and the empty Catch then ends the thread.
        Using l As New Net.HttpListener
            l.Prefixes.Add("http://127.0.0.1:8000/")
            l.Start()
            Dim server As New Threading.Thread(Sub()
                                                   Try
                                                       Do
                                                           Dim ctx = l.GetContext
                                                           Dim data = Text.Encoding.UTF8.GetBytes(body)
                                                           ctx.Response.OutputStream.Write(data, 0, data.Length)
                                                           ctx.Response.Close()
                                                       Loop
                                                   Catch
                                                   End Try
                                               End Sub)
            server.Start()
            action()
            l.Stop()
        End Using
    End Sub

    <Fact>
    Sub CheckVersion_FromTheMenuSaysWhatItFound()
        Using m = NewMain()
            ' A higher version brings a box and the news label, and clicking the label then opens
            ' the updates page.
            Serving("1.0.2" & vbLf, Sub() Assert.Equal({"App|A new version is out: v1.0.2"}, Answer(DialogResult.OK, Sub() Click(m.tsmiCheckVersion))))
            Assert.True(m.lNews.Visible)
            Assert.Equal("New version found: v1.0.2", m.lNews.Text)
            m.Labels_Click(m.lNews, EventArgs.Empty)
            Assert.Equal({"https://example.com/updates"}, Opened(1))
        End Using
        Using m = NewMain()
            ' With no newer version, the second and third lines become the news text and the
            ' address that the label opens.
            Serving("1.0.1" & vbLf & "Spring news" & vbLf & "https://example.com/news" & vbLf,
                    Sub() Assert.Equal({"App|You are using the latest version."}, Answer(DialogResult.OK, Sub() Click(m.tsmiCheckVersion))))
            Assert.Equal("Spring news", m.lNews.Text)
            m.Labels_Click(m.lNews, EventArgs.Empty)
            Assert.Equal({"https://example.com/news"}, Opened(1))
            ' Once Serving has returned nothing listens on the port, so this check fails.
            Assert.Equal({"App|The check for the latest version failed."}, Answer(DialogResult.OK, Sub() Click(m.tsmiCheckVersion)))
        End Using
    End Sub

    <Fact>
    Sub CheckVersion_ByTheTimerSaysNothing()
        Using m = NewMain()
            ' A timer check that fails shows no box and leaves the news label hidden.
            Assert.Empty(Answer(DialogResult.OK, Sub() Raise(m, "tNews_Tick", m.tNews, EventArgs.Empty)))
            Assert.False(m.lNews.Visible)
            ' A timer check that finds a new version also shows no box; it only sets the label
            ' text.
            Serving("1.1" & vbLf, Sub() Assert.Empty(Answer(DialogResult.OK, Sub() Raise(m, "tNews_Tick", m.tNews, EventArgs.Empty))))
            Assert.Equal("New version found: v1.1", m.lNews.Text)
        End Using
    End Sub

    <Fact>
    Sub CheckVersion_ComparesVersionsByNumber()
        ' Versions compare by number: 1.0.10 is newer, 0.9.9 and 1.0 are not, and v2 does not read
        ' as a version.
        For Each c In {"1.0.10|A new version is out: v1.0.10", "0.9.9|You are using the latest version.", "1.0|You are using the latest version.",
                       "v2|The check for the latest version failed."}
            Using m = NewMain()
                Serving(c.Split("|"c)(0), Sub() Assert.Equal({"App|" & c.Split("|"c)(1)}, Answer(DialogResult.OK, Sub() Click(m.tsmiCheckVersion))))
            End Using
        Next
    End Sub

End Class
