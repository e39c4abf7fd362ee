''' <summary>
''' Drives a started main window through its menus, link labels and handlers, and checks what it
''' shows, what it keeps in user settings and which addresses it hands to the system's opener. Each
''' test builds its own window with NewMain. Menu items are clicked through Click, private handlers
''' are called through Raise, modal boxes are answered through Answer, and opened addresses are read
''' back with Opened, which empties its log after each read. The theme and language tests write to
''' the shared settings, and both end by switching back to blue or English.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Sub Start_ShowsThemedTranslatedWindowWithDefaultChecks()
        ' Nodes are looked up by their prv.* key names, so these checks survive translation but
        ' break if a key is renamed.
        Using m = NewMain()
            Assert.Equal("Version 1.0 (Build 001)", m.lVer.Text)
            Assert.Equal(Color.FromArgb(59, 79, 129), m.pBanner.BackColor)
            Assert.Equal("Recent documents", m.ttv.Nodes("prv.wma").Nodes("prv.wma.rd").Text)
            Assert.Equal("Recommended", m.llRecom.Text)
            Assert.True(m.ttv.Nodes("prv.wma").Nodes.Cast(Of TreeNode).All(Function(n) n.Checked))
            Assert.True(m.ttv.Nodes("prv.gc").Nodes("prv.gc.bh").Checked)
            Assert.False(m.ttv.Nodes("prv.mf").Nodes("prv.mf.sp").Checked)
        End Using
    End Sub

    <Fact>
    Sub Theme_RecoloursAndIsKeptForTheNextStart()
        ' No saved settings: the language is never set before the theme switch.
        For Each f In Directory.GetFiles(Home, "user.config", SearchOption.AllDirectories)
            File.Delete(f)
        Next
        ' Reload re-reads the settings after their files are deleted, so the window starts without
        ' saved values.
        My.MySettings.Default.Reload()
        Using m = NewMain()
            ' Labels_Click on lThemes raises the theme menu, and blue starts checked.
            m.Labels_Click(m.lThemes, EventArgs.Empty)
            Assert.True(m.tsmiBlue.Checked)
            Click(m.tsmiGray)
            ' Gray sets the banner to 79 per channel and the scan button and help item to a
            ' lighter 97.
            Assert.Equal(Color.FromArgb(79, 79, 79), m.pBanner.BackColor)
            Assert.Equal(Color.FromArgb(97, 97, 97), m.bScan.BackColor)
            Assert.Equal(Color.FromArgb(97, 97, 97), m.tsmiHelp.BackColor)
        End Using
        ' Reading the settings back from disk shows what the theme switch stored.
        My.MySettings.Default.Reload()
        Assert.Equal("en", My.MySettings.Default.lang)
        ' A second window built after the reload starts gray, so the theme was stored and not only
        ' applied.
        Using m = NewMain()
            Assert.Equal(Color.FromArgb(79, 79, 79), m.pBottom.BackColor)
            m.Labels_Click(m.lThemes, EventArgs.Empty)
            Assert.True(m.tsmiGray.Checked)
            ' Switching back to blue restores the banner colour that the start-up test expects.
            Click(m.tsmiBlue)
        End Using
    End Sub

    <Fact>
    Sub HelpMenuAndLinks_OpenTheirAddresses()
        Using m = NewMain()
            ' Eight menu items, the F1 key and seven labels make 16 opens.
            For Each item In {m.tsmiHelp, m.tsmiNew, m.tsmiSupport, m.tsmiHome, m.tsmiFree, m.tsmiCHome, m.tsmiTrans, m.tsmiRecommend}
                Click(item)
            Next
            Raise(m, "Me_KeyUp", m, New KeyEventArgs(Keys.F1))
            For Each c In {m.lLogo, m.lEFN, m.lCompLogo, m.lWinExt, m.lDonate, m.lFB, m.lTwitter}
                m.Labels_Click(c, EventArgs.Empty)
            Next
            ' F1 repeats help, and lLogo and lEFN both give home, so the expected list holds
            ' duplicates.
            Dim expected = {"help", "updates", "support", "home", "freeware", "company", "translate", "recommend", "help",
                "home", "home", "company", "features", "donate", "facebook", "twitter"}.Select(Function(p) "https://example.com/" & p)
            ' Both sides are sorted, so only which addresses arrived is compared and not the order
            ' the log received them. Opened waits up to five seconds for all 16.
            Assert.Equal(expected.OrderBy(Function(x) x), Opened(16).OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Sub Presets_SetTheTreeChecks()
        Using m = NewMain()
            ' Only second-level nodes are read, so a checked parent never adds a name.
            Dim checkedNames = Function() String.Join(" ", m.ttv.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Where(Function(n) n.Checked).Select(Function(n) n.Name))
            ' The start-up checks are kept so that both Recommended presets can be compared
            ' against them.
            Dim defaults = checkedNames()
            ' The link handler is chosen by its sender, so the event args carry no link.
            Raise(m, "ll_LinkClicked", m.llNone, New LinkLabelLinkClickedEventArgs(Nothing))
            Assert.Equal("", checkedNames())
            Click(m.tsmiAll)
            Assert.Equal(41, checkedNames().Split(" "c).Length)
            Click(m.tsmiRecom)
            Assert.Equal(defaults, checkedNames())
            ' Clearing first makes the llAll check start from empty rather than from the defaults.
            Click(m.tsmiNone)
            Raise(m, "ll_LinkClicked", m.llAll, New LinkLabelLinkClickedEventArgs(Nothing))
            Assert.Equal(41, checkedNames().Split(" "c).Length)
            Raise(m, "ll_LinkClicked", m.llRecom, New LinkLabelLinkClickedEventArgs(Nothing))
            Assert.Equal(defaults, checkedNames())
        End Using
    End Sub

    <Fact>
    Sub About_ShowsNameVersionAndLink()
        Using m = NewMain()
            ' Each recorded box is its caption followed by the texts of its controls, all joined
            ' by bars.
            Dim boxes = Answer(DialogResult.OK, Sub() Click(m.tsmiAbout))
            Assert.Equal({"About WinExt Privacy Protector|WinExt Privacy Protector|Version 1.0 (Build 001)|Company homepage|OK"}, boxes)
        End Using
    End Sub

    <Fact>
    Sub Sorting_AlternatesByTheClickedColumn()
        Dim recent = NewFolder(Home & "/.config/Microsoft/Windows/Recent")
        ' 9 bytes show as 9 B and 2000 bytes as 1.95 KB (2000 / 1024 = 1.953).
        File.WriteAllText(recent & "/small.lnk", New String("x"c, 9))
        File.WriteAllText(recent & "/large.lnk", New String("x"c, 2000))
        ' 32 KB of databases to compact: its text sorts before "9 B", its bytes after.
        Dim history = NewFolder(gcDataPath) & "/History"
        File.WriteAllText(history, New String("x"c, 32768))
        Using m = NewMain()
            ScanOnly(m, "prv.wma.rd", "prv.gc.cd")
            ' Column 2 is size. The first click sorts ascending by byte count, so 32 KB comes last
            ' even though its text sorts first.
            Raise(m, "tlv_ColumnClick", m.tlv, New ColumnClickEventArgs(2))
            Assert.Equal("Size ▲", m.chSize.Text)
            Assert.Equal({"9 B", "1.95 KB", "32 KB"}, m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
            ' Clicking the same column again reverses the order and flips the header arrow.
            Raise(m, "tlv_ColumnClick", m.tlv, New ColumnClickEventArgs(2))
            Assert.Equal("Size ▼", m.chSize.Text)
            Assert.Equal({"32 KB", "1.95 KB", "9 B"}, m.tlv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
        End Using
        ' The files are removed so that later scans do not find them.
        Directory.Delete(recent, True)
        File.Delete(history)
    End Sub

    <Fact>
    Sub Closing_WhileScanningAsksFirst()
        Dim m = NewMain()
        ' A Tag of S makes the window behave as if a scan were running, without starting one.
        m.bScan.Tag = "S"
        Assert.Equal({"App|A scan or clean is still running. Close anyway?"}, Answer(DialogResult.No, Sub() m.Close()))
        Assert.True(m.Visible)
        ' There is no Using here, because a Yes answer closes and disposes the form.
        Answer(DialogResult.Yes, Sub() m.Close())
        Assert.True(m.IsDisposed)
    End Sub

    <Fact>
    Sub Language_SwitchRetranslatesTheWindowAndIsKept()
        Dim recent = NewFolder(Home & "/.config/Microsoft/Windows/Recent")
        File.WriteAllText(recent & "/a.lnk", "1")
        Using m = NewMain()
            ScanOnly(m, "prv.wma.rd")
            ' Picking Deutsch stores de at once and retranslates text already on screen, including
            ' list rows and the summary.
            Click(m.cmsLangs.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutsch"))
            Assert.Equal("de", My.MySettings.Default.lang)
            Assert.Equal("Empfohlen", m.llRecom.Text)
            Assert.Equal(m.ttv.Nodes("prv.wma").Nodes("prv.wma.rd").Text, m.tlv.Items(0).Text)
            Assert.StartsWith(LangText("found2"), m.lSum.Text)
            Assert.True(CType(m.cmsLangs.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutsch"), ToolStripMenuItem).Checked)
            ' While German is on, feature links gain a de path segment.
            m.Labels_Click(m.lWinExt, EventArgs.Empty)
            Assert.Equal({"https://example.com/de/features"}, Opened(1))
            My.MySettings.Default.Reload()
            Assert.Equal("de", My.MySettings.Default.lang)
            ' The last language item opens the translation page and does not change the stored
            ' language.
            Click(m.cmsLangs.Items.Cast(Of ToolStripItem).Last)
            Assert.Equal({"https://example.com/translate"}, Opened(1))
            Assert.Equal("de", My.MySettings.Default.lang)
            ' Back to English, so that other tests see English texts.
            Click(m.cmsLangs.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "English"))
            Assert.Equal("Recommended", m.llRecom.Text)
        End Using
        Directory.Delete(recent, True)
    End Sub

End Class
