Imports Microsoft.Win32

Public Class WindowsTracesTests

    ''' <summary>
    ''' The HKCU key that the constructor wipes and reseeds. Expected registry locations are built
    ''' from it.
    ''' </summary>
    Private Const Explorer = "Software\Microsoft\Windows\CurrentVersion\Explorer"
    Private ReadOnly appData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    ''' <summary>
    ''' Mixes backslashes and a forward slash, and listed locations must match this exact string.
    ''' </summary>
    Private ReadOnly doc As String = appData & "\Microsoft\Windows\Recent/doc.lnk"

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test starts with one 5-byte recent
    ''' document, one RunMRU value and one TypedPaths value.
    ''' </summary>
    Public Sub New()
        NewFolder(appData & "/Microsoft/Windows/Recent")
        File.WriteAllText(doc, "12345")
        ' Passing False means no error is raised when the key is already gone.
        Registry.CurrentUser.DeleteSubKeyTree(Explorer, False)
        Registry.CurrentUser.CreateSubKey(Explorer & "\RunMRU").SetValue("a", "notepad\1")
        Registry.CurrentUser.CreateSubKey(Explorer & "\TypedPaths").SetValue("url1", "C:\x")
    End Sub

    ''' <summary>
    ''' One string per row: kind, location, size text and check state, joined by bars.
    ''' </summary>
    Private Shared Function Listed(m As Main) As String()
        Return m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(2).Text & "|" & i.Checked).ToArray
    End Function

    <Fact>
    Sub Scan_ListsEachTraceUnderItsKind()
        Using m = NewMain()
            ' Four kinds give three rows, so one of them finds nothing in this setup.
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm", "prv.wma.sh", "prv.wma.oem")
            ' Registry rows show the HKCU path and N/A for size, and a value row ends with the
            ' value's name.
            Assert.Equal({"Recent documents|" & doc & "|5 B|True",
                          "Run history (Start menu)|HKCU\" & Explorer & "\RunMRU\a|N/A|True",
                          "Other Explorer MRUs|HKCU\" & Explorer & "\TypedPaths|N/A|True"}, Listed(m))
            Assert.Equal("100%", m.lProgText.Text)
            ' Only the file has a size, so the total is 5 B across 3 items.
            Assert.StartsWith("Found: 5 B, 3 items - time: ", m.lSum.Text)
            Click(m.tsmiNone)
            ' With every kind unchecked, Scan shows a box and does not scan.
            Assert.Equal({"App|Please check at least one item."}, Answer(DialogResult.OK, Sub() m.bScan.PerformClick()))
        End Using
    End Sub

    <Fact>
    Sub Scan_LocksTheWindowAndCancelStopsIt()
        Using m = NewMain()
            Dim seen As String = Nothing
            ' The cancel click comes while the first kind is scanned, as its description shows.
            AddHandler m.lDescProg.TextChanged, Sub()
                                                    ' The seen check stops re-entry, because each later
                                                    ' description change fires this handler again.
                                                    If seen IsNot Nothing OrElse Not m.lDescProg.Text.StartsWith("Scanning") Then Exit Sub
                                                    ' Records the state mid-scan: the tree, list, Clean
                                                    ' button and preset link are disabled, and Scan
                                                    ' reads Cancel.
                                                    seen = String.Join(" ", m.ttv.Enabled, m.tlv.Enabled, m.bClean.Enabled, m.llAll.Enabled, m.bScan.Text)
                                                    m.bScan.PerformClick()
                                                End Sub
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm")
            Assert.Equal("False False False False Cancel", seen)
            ' Only the first kind's row is listed, so the cancel took effect before rhsm was
            ' scanned.
            Assert.Equal({"Recent documents|" & doc & "|5 B|True"}, Listed(m))
            Assert.True(m.ttv.Enabled)
            Assert.Equal("Scan", m.bScan.Text)
        End Using
    End Sub

    <Fact>
    Sub Clean_RemovesTheCheckedTracesOnly()
        Dim keep = appData & "/Microsoft/Windows/Recent/keep.lnk"
        File.WriteAllText(keep, "1")
        Using m = NewMain()
            ' With an empty list, Clean asks for a scan first.
            Assert.Equal({"App|There is no data. Please scan first."}, Answer(DialogResult.OK, Sub() m.bClean.PerformClick()))
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm", "prv.wma.oem")
            ' An unchecked row is neither removed nor dropped from the list.
            m.tlv.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text.EndsWith("keep.lnk")).Checked = False
            m.bClean.PerformClick()
            Assert.False(File.Exists(doc))
            Assert.Empty(Registry.CurrentUser.OpenSubKey(Explorer & "\RunMRU").GetValueNames)
            ' TypedPaths goes as a whole key, while RunMRU keeps its key and loses only its
            ' values.
            Assert.Null(Registry.CurrentUser.OpenSubKey(Explorer & "\TypedPaths"))
            Assert.Equal({"Recent documents|" & appData & "\Microsoft\Windows\Recent/keep.lnk|1 B|False"}, Listed(m))
            ' keep.lnk's 1 byte is not counted, because only checked rows are cleaned.
            Assert.StartsWith("Cleaned: 5 B, 3 items - time: ", m.lSum.Text)
            ' The only remaining row is unchecked, so Clean now asks for a check.
            Assert.Equal({"App|Please check at least one item."}, Answer(DialogResult.OK, Sub() m.bClean.PerformClick()))
        End Using
    End Sub

    <Fact>
    Sub Clean_KeepsCheckedWhatCannotBeRemovedAndSaysWhy()
        Using m = NewMain()
            ' Neither location can be removed: /proc entries resist deletion and the registry key
            ' does not exist.
            AddItem(m, "FOF:/proc/1/status", 1)
            AddItem(m, "REG:HKCU\Software\NoSuchKey")
            Assert.Equal({"App|Some items could not be removed and stay checked." & vbCrLf &
                          "A running program may be using them, or you may lack the right to delete them."},
                         Answer(DialogResult.OK, Sub() m.bClean.PerformClick()))
            Assert.Equal({True, True}, m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked))
            ' When every item fails, nothing counts as cleaned.
            Assert.StartsWith("Cleaned: 0 B, 0 items", m.lSum.Text)
        End Using
    End Sub

    <Fact>
    Sub Clean_FollowsTheLocationFormats()
        Registry.CurrentUser.DeleteSubKeyTree("Software\CleanTest", False)
        Using k = Registry.CurrentUser.CreateSubKey("Software\CleanTest\Values")
            k.SetValue("a", 1) : k.SetValue("b", 2) : k.SetValue("c", 3)
        End Using
        Using k = Registry.CurrentUser.CreateSubKey("Software\CleanTest\All")
            k.SetValue("x", 1) : k.SetValue("y", 2)
        End Using
        Registry.CurrentUser.CreateSubKey("Software\CleanTest\Tree\Sub").SetValue("z", 1)
        Dim dir = NewFolder(Home & "/cleantest")
        File.WriteAllText(dir & "/f", "abc")
        Using m = NewMain()
            ' After ^: come *name entries joined by $VN$, which remove just those values, so a and
            ' b go and c stays.
            AddItem(m, "REG:HKCU\Software\CleanTest\Values^:*a$VN$b")
            ' ^:** removes every value but keeps the key.
            AddItem(m, "REG:HKCU\Software\CleanTest\All^:**")
            ' A bare key path deletes the key together with its subkeys.
            AddItem(m, "REG:HKCU\Software\CleanTest\Tree")
            AddItem(m, "FOF:" & dir, 3)
            m.bClean.PerformClick()
            Assert.Equal({"c"}, Registry.CurrentUser.OpenSubKey("Software\CleanTest\Values").GetValueNames)
            Assert.Empty(Registry.CurrentUser.OpenSubKey("Software\CleanTest\All").GetValueNames)
            Assert.Null(Registry.CurrentUser.OpenSubKey("Software\CleanTest\Tree"))
            Assert.False(Directory.Exists(dir))
            Assert.Equal(0, m.tlv.Items.Count)
            ' All four rows count as items, and only the folder's 3 bytes add to the size.
            Assert.StartsWith("Cleaned: 3 B, 4 items", m.lSum.Text)
        End Using
    End Sub

    <Fact>
    Sub TreeAndList_CheckAndSelectTogether()
        Using m = NewMain()
            ScanOnly(m, "prv.wma.rd", "prv.wma.rhsm")
            Dim wma = m.ttv.Nodes("prv.wma")
            ' Unchecking a kind node unchecks that kind's rows in the list.
            wma.Nodes("prv.wma.rhsm").Checked = False
            Assert.Equal({True, False}, m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked))
            ' Unchecking a parent cascades to the rows of all its kinds.
            wma.Checked = False
            Assert.Equal({False, False}, m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked))
            ' Selecting a kind node selects its rows in the list.
            m.ttv.SelectedNode = wma.Nodes("prv.wma.rhsm")
            Assert.Equal({"Run history (Start menu)"}, m.tlv.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
    End Sub

End Class
