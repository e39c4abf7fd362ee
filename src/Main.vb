' Finds usage traces of the Windows session and of three browsers, coded GC, ME and MF, lists them
' as checked items and deletes the checked ones on request. The tree's child nodes name the kinds
' to look for. bScan_Click walks the checked ones through Scan, whose helpers read folders, HKCU
' registry keys, browser SQLite databases and vaultcmd output, and hand each find to AddTrace.
' Each list item's Tag keeps a location string whose prefix (REG:, FOF:, DBR: or NOL:)
' bClean_Click later reads to choose how to delete it, so both sides must keep the same formats.
' Controls share state through their Tags: bScan.Tag is "S" and bClean.Tag is "C" while running,
' and lSum.Tag keeps the raw summary numbers. Texts come from LangText through keys held in
' control properties and node names, and colors come from the theme dictionary, which SetTheme
' must fill before LoadLangText runs.
Imports TSSFL
Imports TSSFL.Db
Imports System.IO
Imports Microsoft.Win32
Imports TSSFL.Utility
Imports TSSFL.UIControl

''' <summary>
''' Tree node names double as language keys and as trace kinds. The level-0 nodes prv.wma, prv.gc,
''' prv.me and prv.mf have image indexes 0 to 3, and each list item copies the index of its node's
''' parent. The list is therefore matched back to the tree by image index and text.
''' </summary>
Public Class Main

    Public Sub New()
        InitializeComponent()
        ' Mono's ContextMenuStrip(container) leaves the menu out of the container, which SetTheme
        ' and LoadLangText walk to reach the menus. On Windows the menus are there already.
        For Each cms In {cmsLangs, cmsHelp, cmsThemes, cmsLeft, cmsRight}
            components.Add(cms)
        Next
    End Sub

    Sub Labels_Click(sender As Object, e As System.EventArgs) Handles _
        lLogo.Click, lWinExt.Click, lDonate.Click, lNews.Click, _
        lEFN.Click, lMenu.Click, lThemes.Click, lFB.Click, lTwitter.Click, _
        lCompLogo.Click, lLang.Click

        ' When startPath ends in "Debug", runtime errors surface. Otherwise each failing statement
        ' is skipped and the handler goes on with the next one. Most handlers below begin the same
        ' way, so a failure midway usually leaves the rest of the handler running rather than
        ' stopping it.
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The clicked label's Name picks the action. Most open a web page chosen by
        ' My.Settings.lang, and languages without their own page fall back to the default setting;
        ' for example, lang "ko" on lWinExt opens u_we.
        Select Case CType(sender, Control).Name
            Case "lWinExt"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_we_de)
                    Case "fr" : OpenRes(My.Settings.u_we_fr)
                    Case "sc" : OpenRes(My.Settings.u_we_sc)
                    Case "tc" : OpenRes(My.Settings.u_we_tc)
                    Case Else : OpenRes(My.Settings.u_we)
                End Select
            Case "lDonate"
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_pp_sc)
                    Case Else : OpenRes(My.Settings.u_pp)
                End Select
            Case "lNews"
                ' lNews.Tag holds "ShowHis" after CheckLatestVer finds a newer version, and
                ' otherwise holds the link read with the news line, so one label serves both
                ' cases.
                If lNews.Tag.ToString = "ShowHis" Then
                    Select Case My.Settings.lang
                        Case "sc" : OpenRes(My.Settings.u_updates_sc)
                        Case "tc" : OpenRes(My.Settings.u_updates_tc)
                        Case Else : OpenRes(My.Settings.u_updates)
                    End Select
                Else
                    OpenRes(lNews.Tag.ToString)
                End If
            Case "lLogo", "lEFN"
                ' The logo labels do nothing while a scan (bScan.Tag "S") or a clean (bClean.Tag
                ' "C") is running.
                If bScan.Tag.ToString = "S" OrElse bClean.Tag.ToString = "C" Then Exit Sub
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_home_sc)
                    Case "tc" : OpenRes(My.Settings.u_home_tc)
                    Case Else : OpenRes(My.Settings.u_home)
                End Select
            Case "lCompLogo"
                If bScan.Tag.ToString = "S" OrElse bClean.Tag.ToString = "C" Then Exit Sub
                OpenCompanyHome()
            Case "lThemes"
                ' The menu opens just below the label. All four check marks are then cleared and
                ' one is set from the saved theme; an empty setting is taken as Blue, as in
                ' SetTheme. A name outside the four leaves nothing checked.
                cmsThemes.Show(lThemes, 0, lThemes.Height)
                tsmiGray.Checked = False
                tsmiBlue.Checked = False
                tsmiEggplant.Checked = False
                tsmi139Mail.Checked = False
                If My.Settings.theme.Trim.Length < 1 Then My.Settings.theme = "Blue"
                Select Case My.Settings.theme
                    Case "Gray" : tsmiGray.Checked = True
                    Case "Blue" : tsmiBlue.Checked = True
                    Case "Eggplant" : tsmiEggplant.Checked = True
                    Case "139Mail" : tsmi139Mail.Checked = True
                End Select
            Case "lLang"
                cmsLangs.Show(lLang, 0, lLang.Height)
            Case "lFB"
                OpenRes(My.Settings.u_facebook)
            Case "lTwitter"
                OpenRes(My.Settings.u_twitter)
            Case "lMenu"
                cmsHelp.Show(lMenu, 0, lMenu.Height)
        End Select

    End Sub

    ''' <summary>Opens the company homepage in the interface language: the company logo, the help menu's entry and About's link.</summary>
    Friend Sub OpenCompanyHome()
        Select Case My.Settings.lang
            Case "de" : OpenRes(My.Settings.u_company_de)
            Case "fr" : OpenRes(My.Settings.u_company_fr)
            Case "sc" : OpenRes(My.Settings.u_company_sc)
            Case "tc" : OpenRes(My.Settings.u_company_tc)
            Case Else : OpenRes(My.Settings.u_company)
        End Select
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Closing while a scan or clean runs needs a Yes. No, Cancel or dismissing the box sets
        ' e.Cancel, and the form stays open with the work going on.
        If bScan.Tag.ToString = "S" OrElse bClean.Tag.ToString = "C" Then
            If MsgBox(LangText("working"), MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, Nothing) <> MsgBoxResult.Yes Then e.Cancel = True : Exit Sub
        End If
    End Sub

    '##############
    '# Mouse code #
    '##############

    Private Sub Buttons_MouseEnter(sender As Object, e As System.EventArgs) Handles _
        lLang.MouseEnter, lMenu.MouseEnter, lThemes.MouseEnter, lFB.MouseEnter, lTwitter.MouseEnter
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The hover color follows the current theme, so theme("main") must have been filled by
        ' SetTheme before the mouse first enters a label.
        CType(sender, Control).BackColor = theme("main")
    End Sub

    Private Sub Buttons_MouseLeave(sender As Object, e As System.EventArgs) Handles _
        lLang.MouseLeave, lMenu.MouseLeave, lThemes.MouseLeave, lFB.MouseLeave, lTwitter.MouseLeave
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Assigning Nothing sets BackColor to Color.Empty, so the label shows its parent's back
        ' color again instead of keeping a color of its own.
        CType(sender, Control).BackColor = Nothing
    End Sub

    Private Sub cmsLangs_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsLangs.ItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' oldLang lets the reload be skipped when the language already in use is clicked, or when
        ' the translate entry is clicked.
        Dim oldLang = My.Settings.lang
        cmsLangs.Visible = False
        ' Entries are matched by their fixed native names, which LoadLangText writes and never
        ' translates. The last case is compared with the translated text of the translate entry;
        ' it opens the translation page and leaves lang unchanged.
        Select Case e.ClickedItem.Text
            Case "English" : My.Settings.lang = "en"
            Case "Français" : My.Settings.lang = "fr"
            Case "Polski" : My.Settings.lang = "pl"
            Case "Русский" : My.Settings.lang = "ru"
            Case "Türkçe" : My.Settings.lang = "tr"
            Case "Italiano" : My.Settings.lang = "it"
            Case "Suomi" : My.Settings.lang = "fi"
            Case "Deutsch" : My.Settings.lang = "de"
            Case "Slovenščina" : My.Settings.lang = "sl"
            Case "العربية" : My.Settings.lang = "ar"
            Case "Português (Brasil)" : My.Settings.lang = "pt_br"
            Case "简体中文" : My.Settings.lang = "sc"
            Case "한국어" : My.Settings.lang = "ko"
            Case "繁體中文" : My.Settings.lang = "tc"
            Case LangText("translate")
                OpenRes(My.Settings.u_translate)
        End Select
        ' The setting is saved on every click, whether it changed or not.
        My.Settings.Save()

        If oldLang <> My.Settings.lang Then
            ' The file is startPath\langs\<code>.xml; for example, "sc" loads langs\sc.xml. Its
            ' LANG_TEXT element becomes xeL before ReloadInterfacesWithLang redraws the interface
            ' with it.
            xdL.Load(startPath & "\langs\" & My.Settings.lang & ".xml")
            xeL = xdL("LANG_TEXT")
            ReloadInterfacesWithLang()
        End If
    End Sub

    ''' <summary>
    ''' Controls name their text key in AccessibleDescription and their tooltip key in
    ''' AccessibleName. They are walked at the top level and one level into panels only, so a
    ''' control nested deeper keeps its text. Context menus are reached through components, which is
    ''' why the constructor adds them there.
    ''' </summary>
    Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' This fixed version text has to agree with the Version(1, 0, 1) that CheckLatestVer
        ' compares the downloaded version with.
        lVer.Text = LangText("version") & "1.0 (" & LangText("build") & "001)"

        Dim c As Control, cm As ContextMenuStrip, tsmi As ToolStripMenuItem

        For Each c In Me.Controls
            If c.AccessibleDescription IsNot Nothing Then
                If c.AccessibleDescription.Length > 0 Then c.Text = LangText(c.AccessibleDescription)
            End If
            If c.AccessibleName IsNot Nothing Then
                If c.AccessibleName.Length > 0 Then tt.SetToolTip(c, LangText(c.AccessibleName))
            End If
            If TypeOf c Is Panel Then
                For Each cc As Control In c.Controls
                    If cc.AccessibleDescription IsNot Nothing Then
                        If cc.AccessibleDescription.Length > 0 Then cc.Text = LangText(cc.AccessibleDescription)
                    End If
                    If cc.AccessibleName IsNot Nothing Then
                        If cc.AccessibleName.Length > 0 Then tt.SetToolTip(cc, LangText(cc.AccessibleName))
                    End If
                Next
            End If
        Next

        ' Only top-level items of each context menu are translated, by the key in their
        ' AccessibleDescription; submenu items are not visited.
        For Each comp In components.Components
            If TypeOf comp Is ContextMenuStrip Then
                cm = CType(comp, ContextMenuStrip)
                For Each kk In cm.Items
                    If TypeOf kk Is ToolStripMenuItem Then
                        tsmi = CType(kk, ToolStripMenuItem)
                        If tsmi.AccessibleDescription IsNot Nothing Then
                            If tsmi.AccessibleDescription.Length > 0 Then tsmi.Text = LangText(tsmi.AccessibleDescription)
                        End If
                    End If
                Next
            End If
        Next

        ' The About entry's text is set after the menu loop, so it overrides any key that item
        ' carries.
        tsmiAbout.Text = LangText("about") & "WinExt Privacy Protector"

        'Treeview
        For Each n As TreeNode In ttv.Nodes
            ' Top-level nodes are translated by Name. Browser children carry a shared key in Tag;
            ' for example, node prv.gc.bh is translated by prv.bh, so the three browsers share one
            ' text per kind.
            n.Text = LangText(n.Name)
            For Each nn As TreeNode In n.Nodes
                If nn.Tag Is Nothing Then
                    nn.Text = LangText(nn.Name)
                Else
                    nn.Text = LangText(nn.Tag.ToString)
                End If
            Next
        Next
        ' Running the selection handler again rewrites lDescProg in the new language.
        tv_AfterSelect(ttv, New TreeViewEventArgs(ttv.SelectedNode))
        'Listview
        tlv.BeginUpdate()
        ' Each item's Tag dictionary keeps the keys of its translatable cells, added by AddTrace.
        ' Cells without a key, such as paths and registry keys, keep their text.
        For Each item As ListViewItem In tlv.Items
            Dim it = CType(item.Tag, Dictionary(Of String, String))
            If it.ContainsKey("type.lang") Then item.Text = LangText(it("type.lang"))
            If it.ContainsKey("res.lang") Then item.SubItems(1).Text = LangText(it("res.lang"))
            If it.ContainsKey("size.lang") Then item.SubItems(2).Text = LangText(it("size.lang"))
        Next
        chType.Text = LangText("type")
        chRes.Text = LangText("res")
        chSize.Text = LangText("size")
        tlv.EndUpdate()

        'Summary
        If lSum.Text.Length > 0 Then
            ' lSum.Tag is "S|bytes|count|seconds" after a scan and "C|…" after a clean, so the
            ' summary can be rebuilt in another language. For example, "S|2048|3|5" gives the
            ' found text with IntelligentSize of 2048, a count of 3 and GetTimeWithUnit of 5.
            If lSum.Tag.ToString.Split("|")(0) = "S" Then
                lSum.Text = LangText("found2") & IntelligentSize(lSum.Tag.ToString.Split("|")(1)) & ", " & _
                    Format(CInt(lSum.Tag.ToString.Split("|")(2)), "#,0") & " " & LangText("ress") & " - " & LangText("spent2") & GetTimeWithUnit(lSum.Tag.ToString.Split("|")(3))
            ElseIf lSum.Tag.ToString.Split("|")(0) = "C" Then
                lSum.Text = LangText("cleaned") & IntelligentSize(lSum.Tag.ToString.Split("|")(1)) & ", " & _
                    Format(CInt(lSum.Tag.ToString.Split("|")(2)), "#,0") & " " & LangText("ress") & " - " & LangText("spent2") & GetTimeWithUnit(lSum.Tag.ToString.Split("|")(3))
            End If
        End If

        'Recalculate positions
        lWinExt.Text = "# " & LangText(lWinExt.AccessibleDescription) & " #"
        lDonate.Text = "# " & LangText(lDonate.AccessibleDescription) & " #"
        ' Both labels are placed left of lThemes with a 9-pixel gap after their text changes, so a
        ' longer translation moves them further left.
        lWinExt.Left = lThemes.Left - 9 - lWinExt.Width
        lDonate.Left = lThemes.Left - 9 - lDonate.Width

        With cmsLangs
            ' The language menu is rebuilt from scratch each time. Items.Add("-") gives a
            ' separator, which the ToolStripMenuItem type checks below skip.
            .Items.Clear()
            .Items.Add("Deutsch")
            .Items.Add("English")
            .Items.Add("Français")
            .Items.Add("Italiano")
            .Items.Add("Polski")
            .Items.Add("Português (Brasil)")
            .Items.Add("Slovenščina")
            .Items.Add("Suomi")
            .Items.Add("Türkçe")
            .Items.Add("Русский")
            .Items.Add("العربية")
            .Items.Add("한국어")
            .Items.Add("简体中文")
            .Items.Add("繁體中文")
            .Items.Add("-")
            .Items.Add(LangText("translate"))
        End With

        For Each kk In cmsLangs.Items
            If TypeOf kk Is ToolStripMenuItem Then
                tsmi = CType(kk, ToolStripMenuItem)
                ' Rebuilt entries lose the colors SetTheme gave them, so they are colored again
                ' here. This is why theme must already hold "main" on the first call.
                tsmi.BackColor = theme("main")
                tsmi.ForeColor = Color.White
            End If
        Next

        ' isSet records whether the saved code matched one of the fourteen entries.
        Dim isSet As Boolean

        For Each kk In cmsLangs.Items
            If TypeOf kk Is ToolStripMenuItem Then
                tsmi = CType(kk, ToolStripMenuItem)
                ' Marks the entry of the saved language and stops at the first match.
                If (My.Settings.lang = "en" AndAlso tsmi.Text = "English" _
                    OrElse (My.Settings.lang = "fr" AndAlso tsmi.Text = "Français") _
                    OrElse (My.Settings.lang = "ru" AndAlso tsmi.Text = "Русский") _
                    OrElse (My.Settings.lang = "it" AndAlso tsmi.Text = "Italiano") _
                    OrElse (My.Settings.lang = "pl" AndAlso tsmi.Text = "Polski") _
                    OrElse (My.Settings.lang = "fi" AndAlso tsmi.Text = "Suomi") _
                    OrElse (My.Settings.lang = "ko" AndAlso tsmi.Text = "한국어") _
                    OrElse (My.Settings.lang = "tr" AndAlso tsmi.Text = "Türkçe") _
                    OrElse (My.Settings.lang = "de" AndAlso tsmi.Text = "Deutsch") _
                    OrElse (My.Settings.lang = "pt_br" AndAlso tsmi.Text = "Português (Brasil)") _
                    OrElse (My.Settings.lang = "sc" AndAlso tsmi.Text = "简体中文") _
                    OrElse (My.Settings.lang = "ar" AndAlso tsmi.Text = "العربية") _
                    OrElse (My.Settings.lang = "sl" AndAlso tsmi.Text = "Slovenščina") _
                    OrElse (My.Settings.lang = "tc" AndAlso tsmi.Text = "繁體中文")) Then
                    tsmi.Checked = True
                    isSet = True
                    Exit For
                End If
            End If
        Next

        ' A code with no entry, such as an empty or unknown setting, falls back to checking
        ' English; lang itself is left as it is.
        If isSet = False Then
            For Each kk In cmsLangs.Items
                If TypeOf kk Is ToolStripMenuItem Then
                    tsmi = CType(kk, ToolStripMenuItem)
                    If tsmi.Text = "English" Then tsmi.Checked = True : Exit For
                End If
            Next
        End If

        ' New texts change label widths, so the layout is redone.
        Me_Resize(Me, New EventArgs())
    End Sub

    Private Sub Me_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' SetTheme runs before LoadLangText because LoadLangText reads theme("main") when it
        ' recolors the language menu.
        SetTheme()

        ' The image order is fixed. Indexes 0 to 3 belong to prv.wma, prv.gc, prv.me and prv.mf as
        ' Me_Shown builds them, and 4 belongs to every child node. bClean_Click and the tree
        ' handlers read these numbers back from the list items.
        il.Images.Add(My.Resources.win16)
        il.Images.Add(My.Resources.chrome16)
        il.Images.Add(My.Resources.edge16)
        il.Images.Add(My.Resources.ff16)
        il.Images.Add(My.Resources.trace16)

        ' The form is placed at 0.382 of the free space on each axis. For example, a working width
        ' of 1920 and a form width of 800 give Left = 1120 * 0.382 = 427.84, stored as 428.
        Left = (Screen.PrimaryScreen.WorkingArea.Width - Width) * 0.382
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Height) * 0.382

        LoadLangText()
    End Sub

    ''' <summary>
    ''' Lays the form out from the bottom up: pBottom is pinned to the bottom edge, and the other
    ''' controls are placed from it and from sc.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Not startPath Like "*Debug" Then On Error Resume Next
        pBottom.Top = ClientSize.Height - pBottom.Height

        ' sc takes the height left after pBottom, the description, the buttons and three 9-pixel
        ' gaps, which make the 27. For example, client height 600, pBottom 30, sc.Top 64, bScan 35
        ' and lDescProg 20 give 600 - 30 - 64 - 27 - 35 - 20 = 424. That leaves bScan's bottom at
        ' 561, 9 pixels above pBottom at 570.
        sc.Size = New Size(ClientSize.Width - 2, ClientSize.Height - pBottom.Height - sc.Top - 27 - bScan.Height - lDescProg.Height)

        lCompLogo.Left = ClientSize.Width - lCompLogo.Width
        lDescProg.Top = sc.Top + sc.Height + 9
        lDescProg.Width = ClientSize.Width - lDescProg.Left
        bScan.Top = lDescProg.Top + lDescProg.Height + 9
        bClean.Top = bScan.Top
        ' Link labels are centered on bScan's height; for example, bScan 35 high and a link 15
        ' high give an offset of 10.
        llOpenLoc.Top = bScan.Top + (bScan.Height - llOpenLoc.Height) / 2
        llRecom.Top = llOpenLoc.Top
        llAll.Top = llOpenLoc.Top
        llNone.Top = llOpenLoc.Top
        llExport.Top = llOpenLoc.Top
        llPro.Top = llOpenLoc.Top

        bClean.Left = ClientSize.Width - 9 - bClean.Width

        ' The left-hand links run rightwards from bScan, and the right-hand ones run leftwards
        ' from bClean, each 9 pixels apart. Links that grow with a translation can therefore meet
        ' in the middle on a narrow form.
        llRecom.Left = bScan.Left + bScan.Width + 9
        llAll.Left = llRecom.Left + llRecom.Width + 9
        llNone.Left = llAll.Left + llAll.Width + 9

        llExport.Left = bClean.Left - 9 - llExport.Width
        llPro.Left = llExport.Left - 9 - llPro.Width
        llOpenLoc.Left = llPro.Left - 9 - llOpenLoc.Width

        sc.Panel2MinSize = 260

        pProgress.Width = ClientSize.Width - 9 - pProgress.Left
        ' The bar width follows the percent in lProgText; for example, "40%" on a 500-wide panel
        ' gives 200. Resizing mid-scan keeps the bar in proportion.
        lProgText.Width = pProgress.Width / 100 * CInt(lProgText.Text.Replace("%", ""))

        ' Header labels are chained leftwards from the right edge in the order lMenu, lTwitter,
        ' lFB, lLang, lThemes. lWinExt and lDonate hang off lThemes, so they move whenever any
        ' label to their right changes width.
        lMenu.Left = ClientSize.Width - 9 - lMenu.Width
        lTwitter.Left = lMenu.Left - 9 - lTwitter.Width
        lFB.Left = lTwitter.Left - 9 - lFB.Width
        lLang.Left = lFB.Left - 9 - lLang.Width
        lThemes.Left = lLang.Left - 9 - lThemes.Width
        lWinExt.Left = lThemes.Left - 9 - lWinExt.Width
        lDonate.Left = lThemes.Left - 9 - lDonate.Width
    End Sub

    Private Sub Me_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' F1 goes through the help menu handler as if its Help item were clicked. F5 clicks bScan,
        ' which also cancels a scan that is running.
        If e.KeyCode = Keys.F1 Then
            cmsHelp_ItemClicked(tsmiHelp, New ToolStripItemClickedEventArgs(tsmiHelp))
        ElseIf e.KeyCode = Keys.F5 Then
            bScan.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Whichever column is clicked, the shared order toggles: Ascending becomes Descending, and
    ''' anything else, None included, becomes Ascending. Clicking a new column therefore continues
    ''' from the last order rather than starting fresh.
    ''' </summary>
    Private Sub tlv_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles tlv.ColumnClick
        If Not startPath Like "*Debug" Then On Error Resume Next
        Dim lv = CType(sender, TListView)

        ' Arrows are stripped from every header first, so only the sorted column shows one.
        For Each head As ColumnHeader In lv.Columns
            head.Text = head.Text.Replace(" ▼", "").Replace(" ▲", "")
        Next

        If lv.Sorting = SortOrder.Ascending Then
            lv.Sorting = SortOrder.Descending
            lv.Columns(e.Column).Text &= " ▼"
        Else
            lv.Sorting = SortOrder.Ascending
            lv.Columns(e.Column).Text &= " ▲"
        End If

        ' A new comparer gets the column and order, and assigning it makes the list sort with it.
        lv.ListViewItemSorter = New ListViewItemComparer(e.Column, lv.Sorting)
    End Sub

    Private Sub cmsHelp_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsHelp.ItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        cmsHelp.Visible = False
        ' Items are told apart by Name, so renaming one in the designer silently disables it here.
        Select Case e.ClickedItem.Name
            Case "tsmiHelp"
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_usage_sc)
                    Case "tc" : OpenRes(My.Settings.u_usage_tc)
                    Case Else : OpenRes(My.Settings.u_usage)
                End Select
            Case "tsmiNew"
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_updates_sc)
                    Case "tc" : OpenRes(My.Settings.u_updates_tc)
                    Case Else : OpenRes(My.Settings.u_updates)
                End Select
            Case "tsmiSupport"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_support_de)
                    Case "fr" : OpenRes(My.Settings.u_support_fr)
                    Case "sc" : OpenRes(My.Settings.u_support_sc)
                    Case "tc" : OpenRes(My.Settings.u_support_tc)
                    Case Else : OpenRes(My.Settings.u_support)
                End Select
            Case "tsmiHome"
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_home_sc)
                    Case "tc" : OpenRes(My.Settings.u_home_tc)
                    Case Else : OpenRes(My.Settings.u_home)
                End Select
            Case "tsmiFree"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_free_de)
                    Case "fr" : OpenRes(My.Settings.u_free_fr)
                    Case "sc" : OpenRes(My.Settings.u_free_sc)
                    Case "tc" : OpenRes(My.Settings.u_free_tc)
                    Case Else : OpenRes(My.Settings.u_free)
                End Select
            Case "tsmiCHome"
                OpenCompanyHome()
            Case "tsmiTrans"
                OpenRes(My.Settings.u_translate)
            Case "tsmiCheckVersion"
                ' The check runs synchronously between WaitPrompt and AfterPrompt and is not
                ' silent, so the result is reported in a message box.
                WaitPrompt(LangText("checking_new"), Me, lProgress)
                CheckLatestVer(False)
                AfterPrompt(Me, lProgress)
            Case "tsmiRecommend"
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_recommend_sc)
                    Case "tc" : OpenRes(My.Settings.u_recommend_tc)
                    Case Else : OpenRes(My.Settings.u_recommend)
                End Select
            Case "tsmiAbout"
                ' About is shown modally; the menu was already hidden above.
                About.ShowDialog()
        End Select
    End Sub

    Private Sub tNews_Tick(sender As Object, e As System.EventArgs) Handles tNews.Tick
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Stopping first makes the timer fire once; the silent check then only updates lNews, and
        ' shows a message only when it finds nothing readable and is not silent.
        tNews.Stop()
        CheckLatestVer(True)
    End Sub

    Private Sub cmsThemes_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsThemes.ItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        cmsThemes.Visible = False
        Select Case e.ClickedItem.Name
            Case "tsmiGray" : My.Settings.theme = "Gray"
            Case "tsmiBlue" : My.Settings.theme = "Blue"
            Case "tsmiEggplant" : My.Settings.theme = "Eggplant"
            Case "tsmi139Mail" : My.Settings.theme = "139Mail"
        End Select
        ' The setting is saved before SetTheme reads it back to repaint.
        My.Settings.Save()

        SetTheme()
    End Sub

    Private Sub Me_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If Not startPath Like "*Debug" Then On Error Resume Next

        ' The tree is built only on the first show; later Shown events only refocus it, keeping
        ' the user's checks.
        If ttv.Nodes.Count < 1 Then
            Dim tn As TreeNode

            ' Each node's Name is also its language key. Images follow the order set in Me_Load:
            ' the parent uses 0, and its children use 4.
            tn = ttv.Nodes.Add("prv.wma", LangText("prv.wma"), 0, 0)
            tn.Nodes.Add("prv.wma.rd", LangText("prv.wma.rd"), 4, 4)
            tn.Nodes.Add("prv.wma.rhsm", LangText("prv.wma.rhsm"), 4, 4)
            tn.Nodes.Add("prv.wma.sh", LangText("prv.wma.sh"), 4, 4)
            tn.Nodes.Add("prv.wma.osh", LangText("prv.wma.osh"), 4, 4)
            tn.Nodes.Add("prv.wma.mc", LangText("prv.wma.mc"), 4, 4)
            tn.Nodes.Add("prv.wma.suf", LangText("prv.wma.suf"), 4, 4)
            tn.Nodes.Add("prv.wma.oem", LangText("prv.wma.oem"), 4, 4)
            tn.Nodes.Add("prv.wma.ge", LangText("prv.wma.ge"), 4, 4)
            tn.Nodes.Add("prv.wma.mch", LangText("prv.wma.mch"), 4, 4)
            tn.Nodes.Add("prv.wma.o", LangText("prv.wma.o"), 4, 4)
            tn.Nodes.Add("prv.wma.wd", LangText("prv.wma.wd"), 4, 4)
            tn.Nodes.Add("prv.wma.n", LangText("prv.wma.n"), 4, 4)
            tn.Nodes.Add("prv.wma.p", LangText("prv.wma.p"), 4, 4)
            tn.Nodes.Add("prv.wma.wp", LangText("prv.wma.wp"), 4, 4)
            tn.Nodes.Add("prv.wma.re", LangText("prv.wma.re"), 4, 4)
            tn.Nodes.Add("prv.wma.rdt", LangText("prv.wma.rdt"), 4, 4)
            tn.Nodes.Add("prv.wma.m", LangText("prv.wma.m"), 4, 4)

            ' All system kinds start checked. For each browser, only bh, dh, c and cdf start
            ' checked, the same set llRecom restores.
            tn.Checked = True

            tn = ttv.Nodes.Add("prv.gc", LangText("prv.gc"), 1, 1)
            ' Browser children get distinct Names but a shared Tag. The Tag is the key for their
            ' text and for the list item's type.lang, and the name lets bScan_Click address each
            ' child directly.
            tn.Nodes.Add("prv.gc.bh", LangText("prv.bh"), 4, 4).Tag = "prv.bh"
            tn.Nodes.Add("prv.gc.dh", LangText("prv.dh"), 4, 4).Tag = "prv.dh"
            tn.Nodes.Add("prv.gc.c", LangText("prv.c"), 4, 4).Tag = "prv.c"
            tn.Nodes.Add("prv.gc.cdf", LangText("prv.cdf"), 4, 4).Tag = "prv.cdf"
            tn.Nodes.Add("prv.gc.sp", LangText("prv.sp"), 4, 4).Tag = "prv.sp"
            tn.Nodes.Add("prv.gc.afd", LangText("prv.afd"), 4, 4).Tag = "prv.afd"
            tn.Nodes.Add("prv.gc.s", LangText("prv.s"), 4, 4).Tag = "prv.s"
            tn.Nodes.Add("prv.gc.cd", LangText("prv.cd"), 4, 4).Tag = "prv.cd"

            For Each tnn As TreeNode In tn.Nodes
                If General.InStrings(tnn.Name, "prv.gc.bh", "prv.gc.dh", "prv.gc.c", "prv.gc.cdf") Then tnn.Checked = True
            Next

            tn = ttv.Nodes.Add("prv.me", LangText("prv.me"), 2, 2)
            tn.Nodes.Add("prv.me.bh", LangText("prv.bh"), 4, 4).Tag = "prv.bh"
            tn.Nodes.Add("prv.me.dh", LangText("prv.dh"), 4, 4).Tag = "prv.dh"
            tn.Nodes.Add("prv.me.c", LangText("prv.c"), 4, 4).Tag = "prv.c"
            tn.Nodes.Add("prv.me.cdf", LangText("prv.cdf"), 4, 4).Tag = "prv.cdf"
            tn.Nodes.Add("prv.me.sp", LangText("prv.sp"), 4, 4).Tag = "prv.sp"
            tn.Nodes.Add("prv.me.afd", LangText("prv.afd"), 4, 4).Tag = "prv.afd"
            tn.Nodes.Add("prv.me.s", LangText("prv.s"), 4, 4).Tag = "prv.s"
            tn.Nodes.Add("prv.me.cd", LangText("prv.cd"), 4, 4).Tag = "prv.cd"

            For Each tnn As TreeNode In tn.Nodes
                If General.InStrings(tnn.Name, "prv.me.bh", "prv.me.dh", "prv.me.c", "prv.me.cdf") Then tnn.Checked = True
            Next

            tn = ttv.Nodes.Add("prv.mf", LangText("prv.mf"), 3, 3)
            tn.Nodes.Add("prv.mf.bh", LangText("prv.bh"), 4, 4).Tag = "prv.bh"
            tn.Nodes.Add("prv.mf.dh", LangText("prv.dh"), 4, 4).Tag = "prv.dh"
            tn.Nodes.Add("prv.mf.c", LangText("prv.c"), 4, 4).Tag = "prv.c"
            tn.Nodes.Add("prv.mf.cdf", LangText("prv.cdf"), 4, 4).Tag = "prv.cdf"
            tn.Nodes.Add("prv.mf.sp", LangText("prv.sp"), 4, 4).Tag = "prv.sp"
            tn.Nodes.Add("prv.mf.afd", LangText("prv.afd"), 4, 4).Tag = "prv.afd"
            tn.Nodes.Add("prv.mf.s", LangText("prv.s"), 4, 4).Tag = "prv.s"
            tn.Nodes.Add("prv.mf.cd", LangText("prv.cd"), 4, 4).Tag = "prv.cd"

            For Each tnn As TreeNode In tn.Nodes
                If General.InStrings(tnn.Name, "prv.mf.bh", "prv.mf.dh", "prv.mf.c", "prv.mf.cdf") Then tnn.Checked = True
            Next

            ' Selecting the first node fires tv_AfterSelect, which fills lDescProg before any
            ' scan.
            ttv.SelectedNode = ttv.Nodes.Item(0)
            ttv.ExpandAll()
            ttv.TopNode = ttv.Nodes.Item(0)
        End If
        ttv.Select()
    End Sub

    ''' <summary>
    ''' Shows the selected kind in lDescProg and, when the list has items, selects the first item
    ''' that matches the node.
    ''' </summary>
    Sub tv_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles ttv.AfterSelect
        If Not startPath Like "*Debug" Then On Error Resume Next

        If e.Node.Level = 0 Then
            ' Ampersands are doubled so that the label shows them instead of reading them as
            ' mnemonic markers.
            lDescProg.Text = e.Node.Text.Replace("&", "&&")
        Else
            lDescProg.Text = e.Node.Parent.Text.Replace("&", "&&") & " -> " & e.Node.Text.Replace("&", "&&")
        End If

        Dim tempItem As ListViewItem
        If tlv.Items.Count > 0 Then
            ' Browser nodes match by image index, and their children also by text, since an item's
            ' text is the translated kind and equals the child's text. For example, node prv.me.c
            ' matches the first item with image 2 and that text. System children use an exact,
            ' case-insensitive text search instead, because all their items share image 0.
            If Not e.Node.Name Like "prv.wma.*" Then
                For Each item As ListViewItem In tlv.Items
                    If e.Node.Name = "prv.wma" Then
                        If item.ImageIndex = 0 Then tempItem = item : Exit For
                    ElseIf e.Node.Name = "prv.gc" Then
                        If item.ImageIndex = 1 Then tempItem = item : Exit For
                    ElseIf e.Node.Name Like "prv.gc.*" Then
                        If item.ImageIndex = 1 AndAlso item.Text = e.Node.Text Then tempItem = item : Exit For
                    ElseIf e.Node.Name = "prv.me" Then
                        If item.ImageIndex = 2 Then tempItem = item : Exit For
                    ElseIf e.Node.Name Like "prv.me.*" Then
                        If item.ImageIndex = 2 AndAlso item.Text = e.Node.Text Then tempItem = item : Exit For
                    ElseIf e.Node.Name = "prv.mf" Then
                        If item.ImageIndex = 3 Then tempItem = item : Exit For
                    ElseIf e.Node.Name Like "prv.mf.*" Then
                        If item.ImageIndex = 3 AndAlso item.Text = e.Node.Text Then tempItem = item : Exit For
                    End If
                Next
            Else
                tempItem = tlv.FindItemWithText(e.Node.Text, False, 0, False)
            End If

            ' With no match, the current selection is left as it is.
            If tempItem IsNot Nothing Then
                tlv.BeginUpdate()
                For Each item As ListViewItem In tlv.Items
                    item.Selected = False
                Next
                tempItem.Selected = True
                ' Setting TopItem scrolls the match to the top of the view.
                tlv.TopItem = tempItem
                tlv.EndUpdate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button also serves as Cancel. While Tag is "S", a click only sets canceled, which the
    ''' loop below sees after the next DoEvents lets the click through.
    ''' </summary>
    Private Sub bScan_Click(sender As Object, e As System.EventArgs) Handles bScan.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        If bScan.Tag.ToString = "S" Then canceled = True : Exit Sub
        ' chkCount counts checked child nodes only, and it drives the percent shown.
        Dim chkFound = False, chkCount As Integer, prgCount As Integer

        For Each tnp As TreeNode In ttv.Nodes
            For Each tnc As TreeNode In tnp.Nodes
                If tnc.Checked Then chkFound = True : chkCount += 1
            Next
        Next

        ' With nothing checked, the scan stops before any browser is closed or the list is
        ' cleared.
        If chkFound = False Then MsgBox(LangText("check_one_item"), MsgBoxStyle.Information) : Exit Sub

        ' A browser is asked to close only for kinds that Scan reads from its databases: bh, dh, c
        ' and afd, plus sp for GC and ME. MF's sp reads plain files, so it is not in MF's list.
        ' Refusing any prompt ends the scan before the list changes.
        If ttv.Nodes("prv.gc").Nodes("prv.gc.c").Checked OrElse _
                ttv.Nodes("prv.gc").Nodes("prv.gc.bh").Checked OrElse _
                ttv.Nodes("prv.gc").Nodes("prv.gc.dh").Checked OrElse _
                ttv.Nodes("prv.gc").Nodes("prv.gc.afd").Checked OrElse _
                ttv.Nodes("prv.gc").Nodes("prv.gc.sp").Checked Then
            If CloseBrowser("GC") = False Then Exit Sub
        End If

        If ttv.Nodes("prv.mf").Nodes("prv.mf.bh").Checked OrElse _
                ttv.Nodes("prv.mf").Nodes("prv.mf.dh").Checked OrElse _
                ttv.Nodes("prv.mf").Nodes("prv.mf.c").Checked OrElse _
                ttv.Nodes("prv.mf").Nodes("prv.mf.afd").Checked Then
            If CloseBrowser("MF") = False Then Exit Sub
        End If
        If ttv.Nodes("prv.me").Nodes("prv.me.c").Checked OrElse _
            ttv.Nodes("prv.me").Nodes("prv.me.bh").Checked OrElse _
            ttv.Nodes("prv.me").Nodes("prv.me.dh").Checked OrElse _
            ttv.Nodes("prv.me").Nodes("prv.me.afd").Checked OrElse _
            ttv.Nodes("prv.me").Nodes("prv.me.sp").Checked Then
            If CloseBrowser("ME") = False Then Exit Sub
        End If

        ' Controls are disabled before the list is cleared, so nothing can act on the half-built
        ' list.
        SetEnabled(False, "S")

        tlv.Items.Clear()
        lSum.Text = String.Empty
        pProgress.Visible = True

        ' The first scan moves sc down 51 pixels (from 64 to 115) to make room for pProgress, and
        ' shrinks it by the same amount so its bottom stays put. Later scans find it at 115 and
        ' skip this.
        If sc.Top = 64 Then sc.Top = 115 : sc.Height -= 51

        lProgText.Width = 0
        bScan.Tag = "S"
        bScan.Text = LangText("cancel")
        tt.SetToolTip(bScan, LangText("cancel_tip"))


        ' resSize is summed by AddTrace during the scan.
        resSize = 0
        Dim stime = Now

        For Each tn As TreeNode In ttv.Nodes
            If canceled Then Exit For
            For Each tnn As TreeNode In tn.Nodes
                If canceled Then Exit For
                If tnn.Checked Then
                    ' Each kind is added inside its own update pair, so the list repaints between
                    ' kinds.
                    tlv.BeginUpdate()

                    Scan(tnn.Name)

                    tlv.EndUpdate()
                    prgCount += 1
                    ' For example, with 5 checked kinds and 2 done, CInt(40) gives "40%" and the
                    ' width is pProgress.Width / 5 * 2. The check below keeps the bar within its
                    ' panel.
                    lProgText.Text = CInt(prgCount / chkCount * 100) & "%"
                    lProgText.Width = pProgress.Width / chkCount * prgCount

                    If lProgText.Width > pProgress.Width Then lProgText.Width = pProgress.Width

                    ' DoEvents repaints and lets a Cancel click through. A canceled scan still
                    ' reaches the summary below, with what it found so far.
                    Application.DoEvents()
                End If
            Next
        Next
        ' The bar shows 100% after a cancel as well.
        lProgText.Width = pProgress.Width
        lProgText.Text = "100%"

        tlv.Sort()

        lSum.Text = LangText("found2") & IntelligentSize(resSize) & ", " & Format(tlv.Items.Count, "#,0") & " " & LangText("ress") & " - " & _
            LangText("spent2") & GetTimeWithUnit(DateDiff(DateInterval.Second, stime, Now))
        ' The tag keeps the raw numbers so that LoadLangText can rebuild the summary in another
        ' language.
        lSum.Tag = "S|" & resSize & "|" & tlv.Items.Count & "|" & DateDiff(DateInterval.Second, stime, Now)
        lSum.ForeColor = Color.FromArgb(243, 82, 37)

        lDescProg.Text = LangText("done")
        bScan.Tag = "F"
        bScan.Text = LangText("scan")
        tt.SetToolTip(bScan, LangText("scan_tip"))
        ' canceled is reset so the next scan isn't cut short by this one's cancel.
        canceled = False
        SetEnabled(True, "S")

        My.Computer.Audio.Play(startPath & "\sounds\finished.wav")
    End Sub

    ''' <summary>
    ''' Deletes each checked item according to the prefix of its location and removes the items that
    ''' succeed. It then deletes the grouped database rows and reports the size and count.
    ''' </summary>
    Private Sub bClean_Click(sender As Object, e As System.EventArgs) Handles bClean.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        If tlv.Items.Count < 1 Then
            MsgBox(LangText("no_data"), MsgBoxStyle.Information, Nothing)
            Exit Sub
        ElseIf tlv.CheckedItems.Count < 1 Then
            MsgBox(LangText("check_one_item"), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' The browser is told from the item's image index (1 GC, 2 ME, 3 MF), and the loop stops
        ' once all three are seen. Unlike a scan, any checked item of a browser leads to the close
        ' prompt, and refusing ends the clean before anything is deleted.
        Dim hasMozilla = False, hasChrome = False, hasEdge = False
        For Each item As ListViewItem In tlv.CheckedItems
            Select Case item.ImageIndex
                Case 1 : hasChrome = True
                Case 2 : hasEdge = True
                Case 3 : hasMozilla = True
            End Select
            If hasMozilla AndAlso hasChrome AndAlso hasEdge Then Exit For
        Next

        If hasMozilla Then
            If CloseBrowser("MF") = False Then Exit Sub
        End If
        If hasChrome Then
            If CloseBrowser("GC") = False Then Exit Sub
        End If
        If hasEdge Then
            If CloseBrowser("ME") = False Then Exit Sub
        End If

        Dim fName = String.Empty

        ' Tag "C" marks a running clean for the close prompt and the logo labels.
        bClean.Tag = "C"

        SetEnabled(False, "C")

        Dim stime = Now
        ' This starts at the checked count and is reduced for files or folders that survive
        ' deletion and for registry keys and database rows whose delete fails, so only NOL: items
        ' always count as cleaned.
        Dim fCount = tlv.CheckedItems.Count

        ' One SQLiteService is reused throughout; DbFile is set before each Connect.
        Dim sqlite As New SQLiteService
        Dim sqliteValues As New Dictionary(Of String, List(Of String))
        Dim sqliteItems As New Dictionary(Of String, List(Of ListViewItem))

        ' resSize now totals only the files and folders actually deleted, since only the FOF:
        ' branch adds to it.
        resSize = 0
        lDescProg.Text = LangText("clean_prv")
        tlv.BeginUpdate()

        Dim prog = 0
        For Each item As ListViewItem In tlv.CheckedItems
            Dim i = CType(item.Tag, Dictionary(Of String, String))
            ' The first four characters of the location choose how the item is deleted.
            Select Case i("location").Substring(0, 4)
                Case "REG:"
                    ' Err is cleared so that the check after Close reflects only this item.
                    Err.Clear()
                    ' For example, "REG:HKCU\Software\X^:*Name" splits into "HKCU\Software\X" and
                    ' "Name". The hive comes from the first four characters, and Substring(5)
                    ' drops "HKCU\".
                    Dim path = Split(i("location").Replace("REG:", ""), "^:*", , CompareMethod.Text)
                    Dim hKey As RegistryKey
                    Select Case path(0).Substring(0, 4)
                        Case "HKLM" : hKey = Registry.LocalMachine
                        Case "HKCU" : hKey = Registry.CurrentUser
                        Case "HKCR" : hKey = Registry.ClassesRoot
                    End Select
                    ' With no value part, the key is deleted with all its subkeys, as ScanRegKey
                    ' lists it. A value part deletes that value; "*" deletes every value, and
                    ' several names joined by $VN$ delete each of them.
                    If path.Length = 1 Then
                        hKey.DeleteSubKeyTree(path(0).Substring(5))
                    ElseIf path.Length = 2 Then
                        Dim val = Split(path(1), "$VN$", , CompareMethod.Text)
                        hKey = hKey.OpenSubKey(path(0).Substring(5), True)
                        If val.Length = 1 Then
                            If val(0) = "*" Then
                                For Each vname In hKey.GetValueNames
                                    hKey.DeleteValue(vname)
                                Next
                            Else
                                hKey.DeleteValue(val(0))
                            End If
                        ElseIf val.Length > 1 Then
                            For Each v In val
                                hKey.DeleteValue(v)
                            Next
                        End If
                    End If
                    hKey.Close()

                    ' A failed delete, such as a denied or missing key, is not counted and stays
                    ' in the list still checked, as a file that survives deletion does.
                    If Err.Number <> 0 Then fCount -= 1 : Exit Select
                    tlv.Items.Remove(item)
                Case "FOF:"
                    ' A folder is removed with all its contents. A path already gone is neither
                    ' deleted nor found by the check after, so it counts as cleaned and adds its
                    ' size.
                    fName = i("location").Replace("FOF:", "")

                    If FileIO.FileSystem.DirectoryExists(fName) Then
                        FileIO.FileSystem.DeleteDirectory(fName, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    ElseIf FileIO.FileSystem.FileExists(fName) Then
                        FileIO.FileSystem.DeleteFile(fName)
                    End If

                    If FileIO.FileSystem.FileExists(fName) OrElse FileIO.FileSystem.DirectoryExists(fName) Then
                        fCount -= 1
                        Exit Select
                    End If

                    ' The size comes from the BYNUM tag set by AddTrace; for example, "BYNUM2048"
                    ' adds 2048.
                    resSize += CLng(item.SubItems(2).Tag.ToString.Replace("BYNUM", ""))
                    tlv.Items.Remove(item)
                Case "NOL:"
                    Select Case i("type.lang")
                        ' Vault entries are "NOL:<resource>^:*<identity>" as ScanVault builds
                        ' them. Both parts are quoted for vaultcmd, with inner quotes escaped by a
                        ' backslash. The command's outcome is not checked.
                        Case "prv.sp"
                            Dim path = Split(i("location"), "^:*")
                            Call Shell("vaultcmd /deletecreds:""Web Credentials"" /credtype:""Windows Web Password Credential"" /identity:""" & path(1).Replace("""", "\""") & """ /resource:""" & path(0).Substring(4).Replace("""", "\""") & """", AppWinStyle.Hide)
                        ' The compact item ("NOL:GC", "NOL:ME" or "NOL:MF") runs VACUUM on the
                        ' same databases that Scan sized for it.
                        Case "prv.cd"
                            Dim files As New List(Of String)
                            Select Case i("location")
                                Case "NOL:MF"
                                    files.Add(mfDataPath & "\places.sqlite")
                                    files.Add(mfDataPath & "\cookies.sqlite")
                                    files.Add(mfDataPath & "\formhistory.sqlite")
                                Case "NOL:GC"
                                    files.Add(gcDataPath & "\History")
                                    files.Add(gcDataPath & "\Cookies")
                                    files.Add(gcDataPath & "\Web Data")
                                    files.Add(gcDataPath & "\Login Data")
                                Case "NOL:ME"
                                    files.Add(meDataPath & "\History")
                                    files.Add(meDataPath & "\Cookies")
                                    files.Add(meDataPath & "\Web Data")
                                    files.Add(meDataPath & "\Login Data")
                            End Select
                            For Each f In files
                                sqlite.DbFile = f
                                sqlite.Connect()
                                sqlite.Modify("VACUUM;")
                                sqlite.Disconnect()
                            Next
                    End Select
                    ' NOL: items leave the list whatever the outcome.
                    tlv.Items.Remove(item)
                Case "DBR:"
                    ' Location is "<group>^:*<value>". Rows are not deleted here. Values and
                    ' their items are collected per group so each file, table and column gets a
                    ' single DELETE after the loop, and the items leave the list once it succeeds.
                    Dim loc = Split(i("location"), "^:*")
                    ' For example, two history values give one group "DBR:GC|History|urls|url"
                    ' holding both values and both items, so they share one DELETE below.
                    If Not sqliteValues.ContainsKey(loc(0)) Then sqliteValues.Add(loc(0), New List(Of String)) : sqliteItems.Add(loc(0), New List(Of ListViewItem))
                    sqliteValues(loc(0)).Add(loc(1))
                    sqliteItems(loc(0)).Add(item)
            End Select

            prog += 1

            ' Messages are pumped once every 69 items during the loop.
            If prog Mod 69 = 0 Then Application.DoEvents()
        Next
        tlv.EndUpdate()

        ' Each group becomes one statement against one database file.
        For Each kvp In sqliteValues
            fName = String.Empty
            For Each where In kvp.Value
                ' Values are quoted with inner single quotes doubled. For example, a'b and c give
                ' "'a''b', 'c'" once the trailing ", " is cut.
                fName &= "'" & where.Replace("'", "''") & "', "
            Next
            fName = fName.Substring(0, fName.Length - 2)

            ' The group key splits into browser, file, table and column; "DBR:GC|History|urls|url"
            ' gives DBR:GC, History, urls and url.
            Dim data = kvp.Key.Split("|")

            Select Case data(0)
                Case "DBR:MF" : sqlite.DbFile = mfDataPath & "\" & data(1)
                Case "DBR:GC" : sqlite.DbFile = gcDataPath & "\" & data(1)
                Case "DBR:ME" : sqlite.DbFile = meDataPath & "\" & data(1)
            End Select

            Err.Clear()
            sqlite.Connect()

            ' A column spec such as "host&path" becomes "host || path", the same expression ScanDb
            ' selected, so the IN list compares against the values that were scanned.
            If data(3).Contains("&") Then
                Dim temp = data(3).Split("&"c)
                data(3) = String.Empty
                For Each t In temp
                    data(3) &= t & " || "
                Next
                data(3) = data(3).Substring(0, data(3).Length - 4)
            End If

            ' For example, this gives DELETE FROM urls WHERE url IN('a', 'b').
            sqlite.Modify("DELETE FROM " & data(2) & " WHERE " & _
                          data(3) & " IN(" & fName & ")")
            sqlite.Disconnect()
            ' Rows that could not be deleted, for example from a locked file, stay checked.
            If Err.Number <> 0 Then
                fCount -= sqliteItems(kvp.Key).Count
            Else
                For Each it In sqliteItems(kvp.Key)
                    tlv.Items.Remove(it)
                Next
            End If

            Application.DoEvents()
        Next

        ' Controls come back before the summary is written.
        SetEnabled(True, "C")
        bClean.Tag = "F"
        lSum.Text = LangText("cleaned") & IntelligentSize(resSize) & ", " & Format(fCount, "#,0") & " " & LangText("ress") & " - " & _
            LangText("spent2") & GetTimeWithUnit(DateDiff(DateInterval.Second, stime, Now))
        ' As after a scan, the tag keeps raw numbers for re-translation, here with the count of
        ' items cleaned.
        lSum.Tag = "C|" & resSize & "|" & fCount & "|" & DateDiff(DateInterval.Second, stime, Now)
        lSum.ForeColor = Color.FromArgb(0, 174, 29)
        lDescProg.Text = LangText("done")

        My.Computer.Audio.Play(startPath & "\sounds\finished.wav")
        ' Items still checked here are the traces that could not be removed.
        If tlv.CheckedItems.Count > 0 Then MsgBox(LangText("clean_reasons") & vbCrLf & LangText("del_reasons"), MsgBoxStyle.Information, Nothing)
    End Sub

    ''' <summary>
    ''' The six links are told apart by the sender's Name, so callers such as cmsCMS_ItemClicked
    ''' pass the link itself as sender.
    ''' </summary>
    Private Sub ll_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llPro.LinkClicked, llOpenLoc.LinkClicked, llRecom.LinkClicked, llAll.LinkClicked, llNone.LinkClicked, llExport.LinkClicked
        If Not startPath Like "*Debug" Then On Error Resume Next

        Dim i As Dictionary(Of String, String)
        Dim ctrl = CType(sender, Control)

        ' Location, properties and export need a non-empty list. Location and properties also need
        ' a selection, and they read the first selected item's Tag.
        If General.InStrings(ctrl.Name, "llOpenLoc", "llExport", "llPro") Then
            If tlv.Items.Count < 1 Then MsgBox(LangText("no_data"), MsgBoxStyle.Information, Nothing) : Exit Sub

            If tlv.SelectedItems.Count < 1 AndAlso Not ctrl.Name = "llExport" Then MsgBox(LangText("sel_item"), MsgBoxStyle.Information, Nothing) : Exit Sub

            If tlv.SelectedItems.Count > 0 Then i = CType(tlv.SelectedItems(0).Tag, Dictionary(Of String, String))
        End If

        Select Case ctrl.Name
            Case "llExport"
                WaitPrompt(LangText("outputting"), Me, lProgress)
                OutputResources()
                AfterPrompt(Me, lProgress)
            Case "llAll"
                ttv.Nodes("prv.wma").Checked = True
                ttv.Nodes("prv.gc").Checked = True
                ttv.Nodes("prv.mf").Checked = True
                ttv.Nodes("prv.me").Checked = True
            Case "llNone"
                ttv.Nodes("prv.wma").Checked = False
                ttv.Nodes("prv.gc").Checked = False
                ttv.Nodes("prv.mf").Checked = False
                ttv.Nodes("prv.me").Checked = False
            Case "llPro"
                ' Properties apply to files and folders only; other kinds get the not-available
                ' message.
                If i("location") Like "FOF:*" Then
                    Dim fn = i("location").Substring(4)
                    If FileIO.FileSystem.FileExists(fn) OrElse FileIO.FileSystem.DirectoryExists(fn) Then
                        TFile.ShowProperty(Me.Handle, fn)
                    Else
                        MsgBox(LangText("path_no_exist1") & vbCrLf & fn, MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox(LangText("cmd_na"), MsgBoxStyle.Information)
                End If
            Case "llRecom"
                ' Restores the startup choice: all system kinds and, for each browser, only bh,
                ' dh, c and cdf. Each browser parent is cleared before its four children are
                ' checked.
                ttv.Nodes("prv.wma").Checked = True

                ttv.Nodes("prv.gc").Checked = False
                For Each tnn As TreeNode In ttv.Nodes("prv.gc").Nodes
                    If General.InStrings(tnn.Name, "prv.gc.bh", "prv.gc.dh", "prv.gc.c", "prv.gc.cdf") Then tnn.Checked = True
                Next

                ttv.Nodes("prv.me").Checked = False
                For Each tnn As TreeNode In ttv.Nodes("prv.me").Nodes
                    If General.InStrings(tnn.Name, "prv.me.bh", "prv.me.dh", "prv.me.c", "prv.me.cdf") Then tnn.Checked = True
                Next

                ttv.Nodes("prv.mf").Checked = False
                For Each tnn As TreeNode In ttv.Nodes("prv.mf").Nodes
                    If General.InStrings(tnn.Name, "prv.mf.bh", "prv.mf.dh", "prv.mf.c", "prv.mf.cdf") Then tnn.Checked = True
                Next
            Case "llOpenLoc"
                Select Case i("location").Substring(0, 4)
                    Case "NOL:", "DBR:"
                        MsgBox(LangText("cmd_na"), MsgBoxStyle.Information)
                    Case "FOF:"
                        ' Opens the folder that contains the listed file or folder, not the item
                        ' itself.
                        Dim fn = Path.GetDirectoryName(i("location").Replace("FOF:", ""))
                        If FileIO.FileSystem.DirectoryExists(fn) Then
                            TFile.ExecFileFolder(fn)
                        Else
                            MsgBox(LangText("path_no_exist1") & vbCrLf & fn, MsgBoxStyle.Information)
                        End If
                    Case "REG:"
                        ' A running regedit is ended, and LastKey is set to the item's key, such
                        ' as "HKCU\Software\X" taken from "REG:HKCU\Software\X^:*Name". Regedit is
                        ' then started so it opens at that key.
                        For Each proc As Process In Process.GetProcesses
                            If proc.ProcessName.ToLower = "regedit" Then proc.Kill() : Exit For
                        Next
                        Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Applets\Regedit", "LastKey", Split(i("location").Replace("REG:", ""), "^:*")(0))
                        Shell("regedit", AppWinStyle.MaximizedFocus)
                End Select
        End Select
    End Sub

    Private Sub cmsCMS_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsLeft.ItemClicked, cmsRight.ItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Both menus are hidden whichever one was clicked, and each item is routed to the button
        ' or link it mirrors.
        cmsLeft.Visible = False : cmsRight.Visible = False
        Select Case e.ClickedItem.Name
            Case "tsmiScan"
                bScan.PerformClick()
            Case "tsmiRecom"
                ll_LinkClicked(llRecom, New LinkLabelLinkClickedEventArgs(Nothing))
            Case "tsmiAll"
                ll_LinkClicked(llAll, New LinkLabelLinkClickedEventArgs(Nothing))
            Case "tsmiNone"
                ll_LinkClicked(llNone, New LinkLabelLinkClickedEventArgs(Nothing))
            Case "tsmiClean"
                bClean.PerformClick()
            Case "tsmiOpenLoc"
                ll_LinkClicked(llOpenLoc, New LinkLabelLinkClickedEventArgs(Nothing))
            Case "tsmiPro"
                ll_LinkClicked(llPro, New LinkLabelLinkClickedEventArgs(Nothing))
            Case "tsmiExport"
                ll_LinkClicked(llExport, New LinkLabelLinkClickedEventArgs(Nothing))
        End Select
    End Sub

    ''' <summary>
    ''' Copies a node's check state onto the list items it matches, using the same matching as
    ''' tv_AfterSelect but applied to every match, then scrolls to the first match.
    ''' </summary>
    Private Sub ttv_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles ttv.AfterCheck
        If Not startPath Like "*Debug" Then On Error Resume Next
        tlv.BeginUpdate()
        Dim item As ListViewItem

        For Each lvi As ListViewItem In tlv.Items
            ' A node outside the known names changes nothing, because the final Else skips every
            ' item.
            If Not e.Node.Name Like "prv.wma.*" Then
                If e.Node.Name = "prv.wma" Then
                    If lvi.ImageIndex <> 0 Then Continue For
                ElseIf e.Node.Name = "prv.gc" Then
                    If lvi.ImageIndex <> 1 Then Continue For
                ElseIf e.Node.Name Like "prv.gc.*" Then
                    If lvi.ImageIndex <> 1 OrElse Not lvi.Text = e.Node.Text Then Continue For
                ElseIf e.Node.Name = "prv.me" Then
                    If lvi.ImageIndex <> 2 Then Continue For
                ElseIf e.Node.Name Like "prv.me.*" Then
                    If lvi.ImageIndex <> 2 OrElse Not lvi.Text = e.Node.Text Then Continue For
                ElseIf e.Node.Name = "prv.mf" Then
                    If lvi.ImageIndex <> 3 Then Continue For
                ElseIf e.Node.Name Like "prv.mf.*" Then
                    If lvi.ImageIndex <> 3 OrElse Not lvi.Text = e.Node.Text Then Continue For
                Else
                    Continue For
                End If
            Else
                If Not lvi.Text = e.Node.Text Then Continue For
            End If
            lvi.Checked = e.Node.Checked
            ' The first match is remembered so that the view can scroll to it once the loop ends.
            If item Is Nothing Then item = lvi
        Next
        If item IsNot Nothing Then tlv.TopItem = item
        tlv.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills theme with the banner and main colors of the saved theme, then paints the panels,
    ''' buttons and menus with them.
    ''' </summary>
    Private Sub SetTheme()
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The theme names must match cmsThemes_ItemClicked and the check marks in Labels_Click.
        theme.Clear()
        If My.Settings.theme.Trim.Length < 1 Then My.Settings.theme = "Blue"
        Select Case My.Settings.theme
            Case "Gray"
                theme.Add("banner", Color.FromArgb(79, 79, 79))
                theme.Add("main", Color.FromArgb(97, 97, 97))
            Case "Blue"
                theme.Add("banner", Color.FromArgb(59, 79, 129))
                theme.Add("main", Color.FromArgb(93, 107, 153))
            Case "Eggplant"
                theme.Add("banner", Color.FromArgb(75, 70, 87))
                theme.Add("main", Color.FromArgb(136, 129, 149))
            Case "139Mail"
                theme.Add("banner", Color.FromArgb(89, 73, 57))
                theme.Add("main", Color.FromArgb(148, 129, 104))
        End Select

        pBanner.BackColor = theme("banner")
        pBottom.BackColor = theme("banner")
        bScan.BackColor = theme("main")
        bScan.FlatAppearance.MouseOverBackColor = theme("banner")
        bClean.BackColor = theme("main")
        bClean.FlatAppearance.MouseOverBackColor = theme("banner")
        lProgText.BackColor = theme("banner")

        ' Every context menu gets a renderer using the banner color. The menu whose Text is THEMES
        ' keeps its own item colors; the others get the main color with white text.
        For Each c In components.Components
            If TypeOf c Is ContextMenuStrip Then
                Dim cms = CType(c, ContextMenuStrip)
                cms.Renderer = New CMSMouseOverColorRenderer(theme("banner"))
                If cms.Text = "THEMES" Then Continue For
                For Each tsmi In cms.Items
                    If TypeOf tsmi Is ToolStripMenuItem Then
                        Dim ti = CType(tsmi, ToolStripMenuItem)
                        ti.BackColor = theme("main")
                        ti.ForeColor = Color.White
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists the traces of one kind, by its tree node name, as checked list items. A place that
    ''' can't be read is skipped.
    ''' </summary>
    Private Sub Scan(name As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The parent is the name up to its last dot; for example, prv.gc.bh lies under prv.gc.
        Dim node = ttv.Nodes(name.Substring(0, name.LastIndexOf("."))).Nodes(name)
        lDescProg.Text = LangText("scanning") & node.Parent.Text.Replace("&", "&&") & " -> " & node.Text.Replace("&", "&&")

        Dim appData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' These key strings start with "HKCU\", which the registry helpers cut with Substring(5)
        ' before opening the key under the current user.
        Dim explorer = "HKCU\Software\Microsoft\Windows\CurrentVersion\Explorer"
        Dim applets = "HKCU\Software\Microsoft\Windows\CurrentVersion\Applets"
        Select Case name
            Case "prv.wma.rd" : ScanFiles(node, appData & "\Microsoft\Windows\Recent")
            Case "prv.wma.rhsm" : ScanRegValues(node, explorer & "\RunMRU")
            Case "prv.wma.sh" : ScanRegKey(node, explorer & "\WordWheelQuery")
            Case "prv.wma.osh"
                ScanRegKey(node, explorer & "\ComDlg32\OpenSavePidlMRU")
                ScanRegKey(node, explorer & "\ComDlg32\LastVisitedPidlMRU")
            Case "prv.wma.mc" : ScanRegValues(node, "HKCU\Software\Classes\Local Settings\Software\Microsoft\Windows\Shell\MuiCache")
            Case "prv.wma.suf" : ScanRegKey(node, explorer & "\UserAssist")
            Case "prv.wma.oem"
                ScanRegKey(node, explorer & "\RecentDocs")
                ScanRegKey(node, explorer & "\TypedPaths")
            Case "prv.wma.ge" : ScanRegKey(node, "HKCU\Software\Microsoft\Windows\CurrentVersion\GameUX")
            Case "prv.wma.mch" : ScanRegKey(node, explorer & "\Map Network Drive MRU")
            Case "prv.wma.o" : ScanFiles(node, appData & "\Microsoft\Office\Recent")
            Case "prv.wma.wd" : ScanFiles(node, Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Microsoft\Windows Defender\Scans\History\Service")
            Case "prv.wma.n" : ScanFiles(node, appData & "\Microsoft\Windows\Network Shortcuts")
            Case "prv.wma.p" : ScanRegValues(node, applets & "\Paint\Recent File List")
            Case "prv.wma.wp" : ScanRegValues(node, applets & "\Wordpad\Recent File List")
            Case "prv.wma.re"
                ScanRegValues(node, applets & "\Regedit", "LastKey")
                ScanRegKey(node, applets & "\Regedit\Favorites")
            Case "prv.wma.rdt"
                ScanRegValues(node, "HKCU\Software\Microsoft\Terminal Server Client\Default")
                ScanRegKey(node, "HKCU\Software\Microsoft\Terminal Server Client\Servers")
            Case "prv.wma.m"
                ScanRegKey(node, "HKCU\Software\Microsoft\MediaPlayer\Player\RecentFileList")
                ScanRegKey(node, "HKCU\Software\Microsoft\MediaPlayer\Player\RecentURLList")
        End Select
        ' System kinds end here; the rest need a browser profile folder.
        If name Like "prv.wma.*" Then Exit Sub

        ' Browser kinds: GC, ME or MF from the node name, read in that browser's profile folder.
        Dim code = name.Split("."c)(1).ToUpper, dataPath = ProfilePath(code)
        ' A code without a profile path gives Nothing, and nothing is listed.
        If dataPath Is Nothing Then Exit Sub
        Dim mf = code = "MF"

        ' Tag holds the shared kind key; for example, prv.gc.bh carries prv.bh.
        Select Case node.Tag.ToString
            Case "prv.bh"
                If mf Then ScanDb(node, code, "places.sqlite", "moz_places", "url") Else ScanDb(node, code, "History", "urls", "url")
            Case "prv.dh"
                If mf Then
                    ' MF downloads are read from annotations. The subquery keeps rows whose
                    ' attribute name equals the parameter passed as value.
                    ScanDb(node, code, "places.sqlite", "moz_annos", "content", " WHERE anno_attribute_id IN (SELECT id FROM moz_anno_attributes WHERE name = ?)", "downloads/destinationFileURI")
                Else
                    ScanDb(node, code, "History", "downloads", "target_path")
                End If
            Case "prv.c"
                ' MF cookies are listed as host || path; bClean_Click rebuilds the same expression
                ' from the "host&path" spec.
                If mf Then ScanDb(node, code, "cookies.sqlite", "moz_cookies", "host&path") Else ScanDb(node, code, "Cookies", "cookies", "host_key")
            Case "prv.afd"
                If mf Then ScanDb(node, code, "formhistory.sqlite", "moz_formhistory", "value") Else ScanDb(node, code, "Web Data", "autofill", "value")
            Case "prv.sp"
                If mf Then
                    ScanPath(node, dataPath & "\logins.json")
                    ScanPath(node, dataPath & "\key4.db")
                Else
                    ScanDb(node, code, "Login Data", "logins", "origin_url")
                End If
                ' ME also lists the web credentials of the vault, in addition to its own logins
                ' database.
                If code = "ME" Then ScanVault(node)
            Case "prv.cdf"
                If mf Then
                    ' Firefox keeps its cache in the local app-data profile of the same name.
                    ScanFiles(node, Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Mozilla\Firefox\Profiles\" & _
                              dataPath.Substring(dataPath.LastIndexOfAny({"\"c, "/"c}) + 1) & "\cache2")
                Else
                    ScanFiles(node, dataPath & "\Cache")
                End If
            Case "prv.s"
                ' Each session file or folder that exists becomes one item.
                For Each f In If(mf, {"sessionstore.jsonlz4", "sessionstore-backups"}, {"Current Session", "Current Tabs", "Last Session", "Last Tabs", "Sessions"})
                    ScanPath(node, dataPath & "\" & f)
                Next
            Case "prv.cd"
                ' One item per browser, sized by the databases that Clean compacts.
                Dim total As Long
                For Each f In If(mf, {"places.sqlite", "cookies.sqlite", "formhistory.sqlite"}, {"History", "Cookies", "Web Data", "Login Data"})
                    If File.Exists(dataPath & "\" & f) Then total += New FileInfo(dataPath & "\" & f).Length
                Next
                ' counted False keeps this size out of the found total. The item's text is
                ' translated through the compact_db key.
                If total > 0 Then AddTrace(node, "NOL:" & code, LangText("compact_db"), total, "compact_db", False)
        End Select
    End Sub

    ''' <summary>
    ''' Adds a checked item under node's kind. A size in bytes is shown, kept in the cell's Tag as
    ''' "BYNUM&lt;bytes&gt;" for sorting and, where counted (files and folders), added to resSize;
    ''' without one the size reads N/A. resKey names the translated text that res holds.
    ''' </summary>
    Private Function AddTrace(node As TreeNode, location As String, res As String, Optional bytes As Long = -1, Optional resKey As String = Nothing, Optional counted As Boolean = True) As ListViewItem
        ' Browser children use their shared Tag as the type key, such as prv.bh; system children
        ' use their Name.
        Dim key = If(node.Tag Is Nothing, node.Name, node.Tag.ToString)
        Dim i As New Dictionary(Of String, String) From {{"location", location}, {"type.lang", key}}
        ' The item takes its parent node's image, which is how the tree handlers and bClean_Click
        ' tell which browser it belongs to.
        Dim item = tlv.Items.Add(LangText(key), node.Parent.ImageIndex)
        item.SubItems.Add(res)
        If resKey IsNot Nothing Then i.Add("res.lang", resKey)
        If bytes < 0 Then
            item.SubItems.Add(LangText("na"))
            i.Add("size.lang", "na")
        Else
            item.SubItems.Add(IntelligentSize(bytes))
            item.SubItems(2).Tag = "BYNUM" & bytes
            If counted Then resSize += bytes
        End If
        item.Tag = i
        item.ToolTipText = res
        item.Checked = True
        Return item
    End Function

    ''' <summary>Lists each file and folder in dir.</summary>
    Private Sub ScanFiles(node As TreeNode, dir As String)
        If Not Directory.Exists(dir) Then Exit Sub
        ' Only direct entries are listed: a subfolder is one item, sized by all the files below
        ' it.
        For Each p In Directory.GetFileSystemEntries(dir)
            ScanPath(node, p)
        Next
    End Sub

    ''' <summary>Lists a file, or a folder with the size of all its files, where it exists.</summary>
    Private Sub ScanPath(node As TreeNode, path As String)
        If File.Exists(path) Then
            AddTrace(node, "FOF:" & path, path, New FileInfo(path).Length)
        ElseIf Directory.Exists(path) Then
            ' Sums every file below the folder; for example, two files of 100 and 250 bytes in
            ' nested folders give 350.
            AddTrace(node, "FOF:" & path, path, New DirectoryInfo(path).GetFiles("*", SearchOption.AllDirectories).Sum(Function(f) f.Length))
        End If
    End Sub

    ''' <summary>Lists the values of an HKCU key, all of them or those named.</summary>
    Private Sub ScanRegValues(node As TreeNode, key As String, ParamArray names() As String)
        ' key.Substring(5) drops "HKCU\". A missing key gives Nothing, and nothing is listed.
        Using k = Registry.CurrentUser.OpenSubKey(key.Substring(5))
            If k Is Nothing Then Exit Sub
            For Each v In k.GetValueNames
                ' The location "REG:<key>^:*<value>" makes bClean_Click delete only that value;
                ' with names = {"LastKey"}, only that value is listed.
                If names.Length = 0 OrElse names.Contains(v) Then AddTrace(node, "REG:" & key & "^:*" & v, key & "\" & v)
            Next
        End Using
    End Sub

    ''' <summary>Lists an HKCU key as one item, where it holds values or subkeys.</summary>
    Private Sub ScanRegKey(node As TreeNode, key As String)
        Using k = Registry.CurrentUser.OpenSubKey(key.Substring(5))
            If k Is Nothing Then Exit Sub
            ' An empty key is not listed. Its location has no value part, so bClean_Click deletes
            ' the whole key.
            If k.ValueCount > 0 OrElse k.SubKeyCount > 0 Then AddTrace(node, "REG:" & key, key)
        End Using
    End Sub

    ''' <summary>
    ''' Lists each distinct value of a column of a browser database. A column spec "a&amp;b" reads
    ''' the concatenation a || b, as Clean deletes it; a ? in where takes value.
    ''' </summary>
    Private Sub ScanDb(node As TreeNode, code As String, file As String, table As String, column As String, Optional where As String = "", Optional value As String = Nothing)
        Dim sqlite As New SQLiteService With {.DbFile = ProfilePath(code) & "\" & file}
        If Not IO.File.Exists(sqlite.DbFile) Then Exit Sub
        sqlite.Connect()
        Try
            ' The where clause and its single parameter are added as given. DISTINCT makes each
            ' value one item, and deleting it removes every row that holds it.
            For Each row As DataRow In sqlite.Query("SELECT DISTINCT " & column.Replace("&", " || ") & " FROM " & table & where, If(value Is Nothing, {}, {value})).Rows
                If Not IsDBNull(row(0)) Then AddTrace(node, "DBR:" & code & "|" & file & "|" & table & "|" & column & "^:*" & row(0), row(0))
            Next
        Finally
            sqlite.Disconnect()
        End Try
    End Sub

    ''' <summary>The profile folder of a browser, GC, ME or MF.</summary>
    Private Function ProfilePath(code As String) As String
        Select Case code
            Case "GC" : Return gcDataPath
            Case "ME" : Return meDataPath
            Case "MF" : Return mfDataPath
        End Select
        Return Nothing
    End Function

    ''' <summary>Lists the web credentials of the Windows vault, as vaultcmd shows them.</summary>
    Private Sub ScanVault(node As TreeNode)
        Dim psi As New ProcessStartInfo("vaultcmd", "/listcreds:""Web Credentials"" /all") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True}
        Dim resource = String.Empty
        Using p = Process.Start(psi)
            ' The output is read whole and then split into non-empty lines.
            For Each line In p.StandardOutput.ReadToEnd.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                ' Both prefixes are 9 characters long. Each Identity line pairs with the latest
                ' Resource line above it, giving "NOL:<resource>^:*<identity>" for bClean_Click.
                If line.StartsWith("Resource:") Then resource = line.Substring(9).Trim
                If line.StartsWith("Identity:") Then AddTrace(node, "NOL:" & resource & "^:*" & line.Substring(9).Trim, resource & " (" & line.Substring(9).Trim & ")")
            Next
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Turns off what the user may not change while a scan ("S") or clean ("C") runs, or turns it
    ''' back on. During a scan the scan button stays on, as Cancel.
    ''' </summary>
    Private Sub SetEnabled(enabled As Boolean, mode As String)
        ttv.Enabled = enabled
        tlv.Enabled = enabled
        bClean.Enabled = enabled
        bScan.Enabled = enabled OrElse mode = "S"
        lLang.Enabled = enabled
        For Each ll In {llRecom, llAll, llNone, llOpenLoc, llPro, llExport}
            ll.Enabled = enabled
        Next
    End Sub

    ''' <summary>
    ''' True when the browser (GC, ME or MF) isn't running. When it is, the user is asked to let it
    ''' be closed: Yes closes it and gives True, No gives False.
    ''' </summary>
    Private Function CloseBrowser(code As String) As Boolean
        Dim procs As Process()
        Select Case code
            ' Processes are found by image name.
            Case "GC" : procs = Process.GetProcessesByName("chrome")
            Case "ME" : procs = Process.GetProcessesByName("msedge")
            Case "MF" : procs = Process.GetProcessesByName("firefox")
        End Select
        If procs.Length = 0 Then Return True
        ' The prompt names the browser by its node text; for example, "GC" reads the key prv.gc.
        If MsgBox(LangText("prv." & code.ToLower) & LangText("close_browser"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing) <> MsgBoxResult.Yes Then Return False
        For Each p In procs
            p.Kill()
            ' Each process gets up to 5 seconds to exit, and the caller goes on either way.
            p.WaitForExit(5000)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Asks where to save, then writes the list as text: a header of the column titles, then one
    ''' line per item in list order, kind, resource and size tab-separated.
    ''' </summary>
    Private Sub OutputResources()
        Using sfd As New SaveFileDialog With {.Filter = LangText("txt_files") & " (*.txt)|*.txt", .FileName = "traces.txt"}
            If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Writes UTF-8 and overwrites any existing file.
            Using sw As New StreamWriter(sfd.FileName, False, System.Text.Encoding.UTF8)
                sw.WriteLine(LangText("type") & vbTab & LangText("res") & vbTab & LangText("size"))
                For Each item As ListViewItem In tlv.Items
                    ' Cells are written as shown, so sizes are formatted text and kinds are in the
                    ' current language.
                    sw.WriteLine(item.Text & vbTab & item.SubItems(1).Text & vbTab & item.SubItems(2).Text)
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Reads the latest version (first line, such as "1.0.2" for 1.0 build 002) and an optional
    ''' news line with its link (second and third lines) from u_version. A newer version shows in
    ''' lNews and opens the update history; otherwise a news line shows with its link. Unless
    ''' silent, it also says whether a newer version is out, or that the check failed.
    ''' </summary>
    Private Sub CheckLatestVer(silent As Boolean)
        Dim lines() As String, latest As Version = Nothing
        Try
            Using wc As New Net.WebClient With {.Encoding = System.Text.Encoding.UTF8}
                ' Any download error leaves lines as Nothing, which is handled as a failed check
                ' below.
                lines = wc.DownloadString(My.Settings.u_version).Split({vbCrLf, vbLf}, StringSplitOptions.None)
            End Using
        Catch
        End Try
        ' For example, "1.0.2" parses to 1.0.2 and is newer than 1.0.1, while "1.0.1" or lower is
        ' not. A first line that is not a version fails the check.
        If lines Is Nothing OrElse Not Version.TryParse(lines(0).Trim, latest) Then
            If Not silent Then MsgBox(LangText("check_fail"), MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        ' This program is version 1.0 build 001, as lVer shows it.
        If latest > New Version(1, 0, 1) Then
            lNews.Text = LangText("new_found") & lines(0).Trim
            lNews.Tag = "ShowHis"
            lNews.Visible = True
            If Not silent Then MsgBox(LangText("new_avail") & lines(0).Trim, MsgBoxStyle.Information, Nothing)
        Else
            ' News needs a non-empty second line and a third line; the third line's text becomes
            ' the link that Labels_Click opens.
            If lines.Length > 2 AndAlso lines(1).Trim.Length > 0 Then
                lNews.Text = lines(1).Trim
                lNews.Tag = lines(2).Trim
                lNews.Visible = True
            End If
            If Not silent Then MsgBox(LangText("latest"), MsgBoxStyle.Information, Nothing)
        End If
    End Sub

End Class
