Imports Mono.Data.Sqlite

''' <summary>
''' Each test builds Chrome, Edge and Firefox profiles with known traces, scans or cleans them
''' through the main window, and then reads the files back to check what was listed or removed.
''' </summary>
Public Class BrowserTracesTests

    Private ReadOnly local As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
    Private ReadOnly vault As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/vaultcmd/webcredentials.txt"

    ' Profiles of the three browsers with a few traces of each kind, and a credential in the vault.
    Public Sub New()
        Dim roaming = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        NewFolder(roaming & "/Mozilla/Firefox/Profiles/abc.default")
        ' Profile1 comes first, but Profile0 carries Default=1, so FirefoxProfile returns the
        ' abc.default folder rather than the first profile's.
        File.WriteAllText(roaming & "/Mozilla/Firefox/profiles.ini", "[Profile1]" & vbLf & "Path=Profiles/other" & vbLf &
                          "[Profile0]" & vbLf & "IsRelative=1" & vbLf & "Path=Profiles/abc.default" & vbLf & "Default=1" & vbLf)
        ' mfDataPath is a shared field, so it must be set before any Firefox database is written
        ' under it.
        mfDataPath = FirefoxProfile(roaming)
        For Each p In {gcDataPath, meDataPath}
            NewFolder(p & "/Cache")
            ' The pad rows are inserted and then deleted to leave about 100 KB of free pages in
            ' History, which the clean's compact step must remove.
            Db(p & "/History", "CREATE TABLE urls(url)", "INSERT INTO urls VALUES('https://a.example/'),('https://b.example/')",
               "CREATE TABLE downloads(target_path)", "INSERT INTO downloads VALUES('C:\dl\file.zip')",
               "CREATE TABLE pad(x)", "INSERT INTO pad VALUES(zeroblob(100000))", "DELETE FROM pad")
            Db(p & "/Cookies", "CREATE TABLE cookies(host_key)", "INSERT INTO cookies VALUES('.a.example')")
            ' O''Neil stores O'Neil, so deleting it shows that the clean handles values that hold
            ' an apostrophe.
            Db(p & "/Web Data", "CREATE TABLE autofill(value)", "INSERT INTO autofill VALUES('O''Neil'),('Smith')")
            Db(p & "/Login Data", "CREATE TABLE logins(origin_url)", "INSERT INTO logins VALUES('https://login.example/')")
            ' The expected list shows Sessions/s1 as its folder Sessions, while Cache/data_0
            ' appears as its own file.
            Touch(p & "/Cache/data_0", p & "/Current Session", p & "/Sessions/s1")
        Next
        ' Only the annotation whose attribute is downloads/destinationFileURI counts as download
        ' history, so the 'x' row of attribute 2 must survive the clean.
        Db(mfDataPath & "/places.sqlite", "CREATE TABLE moz_places(url)", "INSERT INTO moz_places VALUES('https://f.example/')",
           "CREATE TABLE moz_anno_attributes(id, name)", "INSERT INTO moz_anno_attributes VALUES(1, 'downloads/destinationFileURI'), (2, 'other')",
           "CREATE TABLE moz_annos(anno_attribute_id, content)", "INSERT INTO moz_annos VALUES(1, 'file:///dl/a.zip'), (2, 'x')")
        ' The two cookies share one host and differ by path, and each is listed as host and path
        ' joined.
        Db(mfDataPath & "/cookies.sqlite", "CREATE TABLE moz_cookies(host, path)", "INSERT INTO moz_cookies VALUES('.c.example', '/'), ('.c.example', '/p')")
        Db(mfDataPath & "/formhistory.sqlite", "CREATE TABLE moz_formhistory(value)", "INSERT INTO moz_formhistory VALUES('mail@example.org')")
        NewFolder(local & "/Mozilla/Firefox/Profiles/abc.default/cache2")
        Touch(mfDataPath & "/logins.json", mfDataPath & "/key4.db", mfDataPath & "/sessionstore.jsonlz4", mfDataPath & "/sessionstore-backups/r.jsonlz4",
              local & "/Mozilla/Firefox/Profiles/abc.default/cache2/entries/e1")
        Directory.CreateDirectory(Path.GetDirectoryName(vault))
        ' This credential is expected under Edge's image only.
        File.WriteAllText(vault, "https://vault.example/" & vbTab & "user" & vbLf)
    End Sub

    Private Shared Sub Db(file As String, ParamArray sql() As String)
        ' Deleting first gives each test fresh tables; the connection string has no FailIfMissing,
        ' so opening the connection creates the file.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using c As New SqliteConnection("Data Source=" & file)
            c.Open()
            For Each s In sql
                Using cmd As New SqliteCommand(s, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Private Shared Function Rows(file As String, sql As String) As String()
        Using c As New SqliteConnection("Data Source=" & file), cmd As New SqliteCommand(sql, c)
            c.Open()
            Dim r = cmd.ExecuteReader, found As New List(Of String)
            While r.Read
                found.Add(CStr(r(0)))
            End While
            Return found.ToArray
        End Using
    End Function

    Private Shared Sub Touch(ParamArray files() As String)
        For Each f In files
            ' Parent folders are made first, and every touched file holds the four bytes of
            ' "data".
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            File.WriteAllText(f, "data")
        Next
    End Sub

    Private Shared Sub ScanBrowsers(m As Main)
        ' Scans the child nodes of every top node after the first, which, as the expected list
        ' shows, are the browsers' kinds.
        ScanOnly(m, m.ttv.Nodes.Cast(Of TreeNode).Skip(1).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Name).ToArray)
    End Sub

    <Fact>
    Sub Scan_ListsEveryBrowserKind()
        Using m = NewMain()
            ScanBrowsers(m)
            Dim expected As New List(Of String)
            ' Image 1 is Chrome and image 2 is Edge; their expected lists differ only in the image
            ' and the profile folder.
            For Each b In {"1|" & gcDataPath, "2|" & meDataPath}
                Dim image = b.Split("|"c)(0), p = b.Split("|"c)(1)
                expected.AddRange({"Browsing history|https://a.example/", "Browsing history|https://b.example/", "Download history|C:\dl\file.zip",
                    "Cookies|.a.example", "Autofill form data|O'Neil", "Autofill form data|Smith", "Saved passwords|https://login.example/",
                    "Cached data and files|" & p & "\Cache/data_0", "Sessions|" & p & "\Current Session", "Sessions|" & p & "\Sessions",
                    "Compact databases|The browser's databases"}.Select(Function(x) image & "|" & x))
            Next
            expected.Add("2|Saved passwords|https://vault.example/ (user)")
            expected.AddRange({"Browsing history|https://f.example/", "Download history|file:///dl/a.zip", "Cookies|.c.example/", "Cookies|.c.example/p",
                "Autofill form data|mail@example.org", "Saved passwords|" & mfDataPath & "\logins.json", "Saved passwords|" & mfDataPath & "\key4.db",
                "Cached data and files|" & local & "\Mozilla\Firefox\Profiles\abc.default\cache2/entries", "Sessions|" & mfDataPath & "\sessionstore.jsonlz4",
                "Sessions|" & mfDataPath & "\sessionstore-backups", "Compact databases|The browser's databases"}.Select(Function(x) "3|" & x))
            Dim listed = m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex & "|" & i.Text & "|" & i.SubItems(1).Text)
            ' Both sides are sorted, so only which items are listed counts, not their order.
            Assert.Equal(expected.OrderBy(Function(x) x), listed.OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Sub Clean_RemovesRowsFilesAndCredentials()
        Using m = NewMain()
            ScanBrowsers(m)
            For Each i As ListViewItem In m.tlv.Items
                ' Every item is checked except Chrome's b.example history row and its Smith
                ' autofill row, which must then stay in the databases and in the list.
                i.Checked = i.ImageIndex <> 1 OrElse Not {"https://b.example/", "Smith"}.Contains(i.SubItems(1).Text)
            Next
            m.bClean.PerformClick()
            Assert.Equal({"https://b.example/"}, Rows(gcDataPath & "/History", "SELECT url FROM urls"))
            Assert.Equal({"Smith"}, Rows(gcDataPath & "/Web Data", "SELECT value FROM autofill"))
            Assert.Empty(Rows(meDataPath & "/Web Data", "SELECT value FROM autofill"))
            Assert.Empty(Rows(meDataPath & "/Login Data", "SELECT origin_url FROM logins"))
            Assert.Empty(Rows(mfDataPath & "/cookies.sqlite", "SELECT host FROM moz_cookies"))
            Assert.Equal({"x"}, Rows(mfDataPath & "/places.sqlite", "SELECT content FROM moz_annos"))
            ' Sessions must be gone as a file for Chrome and as a whole folder for Edge.
            Assert.False(File.Exists(gcDataPath & "/Current Session") OrElse Directory.Exists(meDataPath & "/Sessions") OrElse File.Exists(mfDataPath & "/logins.json"))
            Assert.Equal(2, m.tlv.Items.Count)
            ' Zero free pages shows that the compact step ran on Edge's History after the pad rows
            ' were deleted.
            Assert.Equal({"0"}, Rows(meDataPath & "/History", "PRAGMA freelist_count"))
            Dim deadline = Now.AddSeconds(10)
            ' The vault file is rewritten by the vaultcmd process, which may finish after the
            ' click returns, so the test polls for up to ten seconds.
            Do Until File.ReadAllText(vault).Trim = "" OrElse Now > deadline
                Threading.Thread.Sleep(100)
            Loop
            Assert.Equal("", File.ReadAllText(vault).Trim)
        End Using
    End Sub

    <Fact>
    Sub RunningBrowser_IsClosedOnlyWhenTheUserAgrees()
        Dim fake = NewFolder(Path.GetTempPath & "/fakebrowser") & "/firefox"
        ' A copy of sleep named firefox runs as a process called firefox for 60 seconds, and the
        ' pause lets it start before the scan looks for it.
        File.Copy("/bin/sleep", fake)
        Dim browser = Process.Start(fake, "60")
        Threading.Thread.Sleep(300)
        Using m = NewMain()
            ' Answering No must stop the scan, leaving no summary text and the process still
            ' alive.
            Dim boxes = Answer(DialogResult.No, Sub() ScanOnly(m, "prv.mf.bh"))
            Assert.Equal({"App|Mozilla Firefox is running and must be closed first. Close it now? Unsaved work in it will be lost."}, boxes)
            Assert.Equal("", m.lSum.Text)
            Assert.False(browser.HasExited)
            ' Answering Yes closes the process, and the scan then lists Firefox's one history row.
            Answer(DialogResult.Yes, Sub() ScanOnly(m, "prv.mf.bh"))
            Assert.True(browser.HasExited)
            Assert.Equal({"https://f.example/"}, m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        End Using
    End Sub

End Class
