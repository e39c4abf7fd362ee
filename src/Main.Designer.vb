<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.lEFN = New System.Windows.Forms.Label()
        Me.lProgress = New System.Windows.Forms.Label()
        Me.pBanner = New System.Windows.Forms.Panel()
        Me.lCompLogo = New System.Windows.Forms.Label()
        Me.lLogo = New System.Windows.Forms.Label()
        Me.lVer = New System.Windows.Forms.Label()
        Me.pBottom = New System.Windows.Forms.Panel()
        Me.lDonate = New System.Windows.Forms.Label()
        Me.lWinExt = New System.Windows.Forms.Label()
        Me.lNews = New System.Windows.Forms.Label()
        Me.lFB = New System.Windows.Forms.Label()
        Me.lTwitter = New System.Windows.Forms.Label()
        Me.lMenu = New System.Windows.Forms.Label()
        Me.lThemes = New System.Windows.Forms.Label()
        Me.lLang = New System.Windows.Forms.Label()
        Me.cmsLangs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTrans = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecommend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCheckVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tNews = New System.Windows.Forms.Timer(Me.components)
        Me.cmsThemes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiEggplant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmi139Mail = New System.Windows.Forms.ToolStripMenuItem()
        Me.llExport = New System.Windows.Forms.LinkLabel()
        Me.llNone = New System.Windows.Forms.LinkLabel()
        Me.llAll = New System.Windows.Forms.LinkLabel()
        Me.llRecom = New System.Windows.Forms.LinkLabel()
        Me.llOpenLoc = New System.Windows.Forms.LinkLabel()
        Me.bClean = New System.Windows.Forms.Button()
        Me.sc = New System.Windows.Forms.SplitContainer()
        Me.ttv = New TSSFL.UIControl.TTreeView()
        Me.cmsLeft = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiScan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecom = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.il = New System.Windows.Forms.ImageList(Me.components)
        Me.tlv = New TSSFL.UIControl.TListView()
        Me.chType = New System.Windows.Forms.ColumnHeader()
        Me.chRes = New System.Windows.Forms.ColumnHeader()
        Me.chSize = New System.Windows.Forms.ColumnHeader()
        Me.cmsRight = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiClean = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiOpenLoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPro = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.lSum = New System.Windows.Forms.Label()
        Me.lDescProg = New System.Windows.Forms.Label()
        Me.bScan = New System.Windows.Forms.Button()
        Me.pProgress = New System.Windows.Forms.Panel()
        Me.lProgText = New System.Windows.Forms.Label()
        Me.llPro = New System.Windows.Forms.LinkLabel()
        Me.pBanner.SuspendLayout()
        Me.pBottom.SuspendLayout()
        Me.cmsHelp.SuspendLayout()
        Me.cmsThemes.SuspendLayout()
        Me.sc.Panel1.SuspendLayout()
        Me.sc.Panel2.SuspendLayout()
        Me.sc.SuspendLayout()
        Me.cmsLeft.SuspendLayout()
        Me.cmsRight.SuspendLayout()
        Me.pProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'tt
        '
        Me.tt.IsBalloon = True
        '
        'lEFN
        '
        Me.lEFN.AccessibleName = "prod_home"
        Me.lEFN.AutoSize = True
        Me.lEFN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lEFN.Font = New System.Drawing.Font("Segoe UI", 18.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lEFN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lEFN.Location = New System.Drawing.Point(110, 9)
        Me.lEFN.Name = "lEFN"
        Me.lEFN.Size = New System.Drawing.Size(235, 25)
        Me.lEFN.TabIndex = 0
        Me.lEFN.Text = "WinExt Privacy Protector"
        '
        'lProgress
        '
        Me.lProgress.AutoSize = True
        Me.lProgress.BackColor = System.Drawing.Color.Maroon
        Me.lProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lProgress.Font = New System.Drawing.Font("Segoe UI", 26.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lProgress.ForeColor = System.Drawing.Color.Lime
        Me.lProgress.Location = New System.Drawing.Point(362, 6000)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(266, 39)
        Me.lProgress.TabIndex = 143
        Me.lProgress.Text = "Testing, please wait..."
        Me.lProgress.Visible = False
        '
        'pBanner
        '
        Me.pBanner.BackColor = System.Drawing.Color.DimGray
        Me.pBanner.Controls.Add(Me.lCompLogo)
        Me.pBanner.Controls.Add(Me.lLogo)
        Me.pBanner.Controls.Add(Me.lEFN)
        Me.pBanner.Controls.Add(Me.lVer)
        Me.pBanner.Location = New System.Drawing.Point(-1, -1)
        Me.pBanner.Name = "pBanner"
        Me.pBanner.Size = New System.Drawing.Size(10000, 64)
        Me.pBanner.TabIndex = 145
        '
        'lCompLogo
        '
        Me.lCompLogo.AccessibleName = "comp_home"
        Me.lCompLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lCompLogo.Image = Global.My.Resources.Resources.tsslogo
        Me.lCompLogo.Location = New System.Drawing.Point(627, 2)
        Me.lCompLogo.Name = "lCompLogo"
        Me.lCompLogo.Size = New System.Drawing.Size(132, 60)
        Me.lCompLogo.TabIndex = 150
        '
        'lLogo
        '
        Me.lLogo.AccessibleName = "prod_home"
        Me.lLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lLogo.Image = Global.My.Resources.Resources.logo64
        Me.lLogo.Location = New System.Drawing.Point(26, 0)
        Me.lLogo.Name = "lLogo"
        Me.lLogo.Size = New System.Drawing.Size(64, 64)
        Me.lLogo.TabIndex = 1
        '
        'lVer
        '
        Me.lVer.AutoSize = True
        Me.lVer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.lVer.Location = New System.Drawing.Point(113, 40)
        Me.lVer.Name = "lVer"
        Me.lVer.Size = New System.Drawing.Size(122, 15)
        Me.lVer.TabIndex = 149
        Me.lVer.Text = "Version 1.0 (Build 001)"
        '
        'pBottom
        '
        Me.pBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(79, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.pBottom.Controls.Add(Me.lDonate)
        Me.pBottom.Controls.Add(Me.lWinExt)
        Me.pBottom.Controls.Add(Me.lNews)
        Me.pBottom.Controls.Add(Me.lFB)
        Me.pBottom.Controls.Add(Me.lTwitter)
        Me.pBottom.Controls.Add(Me.lMenu)
        Me.pBottom.Controls.Add(Me.lThemes)
        Me.pBottom.Controls.Add(Me.lLang)
        Me.pBottom.Location = New System.Drawing.Point(-1, 575)
        Me.pBottom.Name = "pBottom"
        Me.pBottom.Size = New System.Drawing.Size(10000, 50)
        Me.pBottom.TabIndex = 149
        '
        'lDonate
        '
        Me.lDonate.AccessibleDescription = "donate"
        Me.lDonate.AutoSize = True
        Me.lDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lDonate.Font = New System.Drawing.Font("Segoe UI", 15.9!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel)
        Me.lDonate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lDonate.Location = New System.Drawing.Point(188, 27)
        Me.lDonate.Name = "lDonate"
        Me.lDonate.Size = New System.Drawing.Size(277, 21)
        Me.lDonate.TabIndex = 175
        Me.lDonate.Tag = ""
        Me.lDonate.Text = "# Donate to this 100% free software! #"
        Me.lDonate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lWinExt
        '
        Me.lWinExt.AccessibleDescription = "we_all_features"
        Me.lWinExt.AutoSize = True
        Me.lWinExt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lWinExt.Font = New System.Drawing.Font("Segoe UI", 15.9!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel)
        Me.lWinExt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lWinExt.Location = New System.Drawing.Point(188, 3)
        Me.lWinExt.Name = "lWinExt"
        Me.lWinExt.Size = New System.Drawing.Size(230, 21)
        Me.lWinExt.TabIndex = 174
        Me.lWinExt.Tag = ""
        Me.lWinExt.Text = "# Know all features of WinExt! #"
        Me.lWinExt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lNews
        '
        Me.lNews.AutoSize = True
        Me.lNews.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lNews.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel)
        Me.lNews.ForeColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lNews.Location = New System.Drawing.Point(9, 18)
        Me.lNews.Name = "lNews"
        Me.lNews.Size = New System.Drawing.Size(134, 15)
        Me.lNews.TabIndex = 171
        Me.lNews.Tag = ""
        Me.lNews.Text = "New version found: v3.0"
        Me.lNews.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lNews.Visible = False
        '
        'lFB
        '
        Me.lFB.AccessibleName = "facebook"
        Me.lFB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lFB.ForeColor = System.Drawing.Color.White
        Me.lFB.Image = Global.My.Resources.Resources.facebook32
        Me.lFB.Location = New System.Drawing.Point(658, 9)
        Me.lFB.Name = "lFB"
        Me.lFB.Size = New System.Drawing.Size(32, 32)
        Me.lFB.TabIndex = 170
        Me.lFB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lTwitter
        '
        Me.lTwitter.AccessibleName = "twitter"
        Me.lTwitter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lTwitter.ForeColor = System.Drawing.Color.White
        Me.lTwitter.Image = Global.My.Resources.Resources.twitter_32
        Me.lTwitter.Location = New System.Drawing.Point(699, 9)
        Me.lTwitter.Name = "lTwitter"
        Me.lTwitter.Size = New System.Drawing.Size(32, 32)
        Me.lTwitter.TabIndex = 170
        Me.lTwitter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lMenu
        '
        Me.lMenu.AccessibleName = "more"
        Me.lMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lMenu.ForeColor = System.Drawing.Color.White
        Me.lMenu.Image = Global.My.Resources.Resources.menu32
        Me.lMenu.Location = New System.Drawing.Point(854, 9)
        Me.lMenu.Name = "lMenu"
        Me.lMenu.Size = New System.Drawing.Size(32, 32)
        Me.lMenu.TabIndex = 170
        Me.lMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lThemes
        '
        Me.lThemes.AccessibleName = "set_theme"
        Me.lThemes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lThemes.ForeColor = System.Drawing.Color.White
        Me.lThemes.Image = Global.My.Resources.Resources.themes32
        Me.lThemes.Location = New System.Drawing.Point(620, 9)
        Me.lThemes.Name = "lThemes"
        Me.lThemes.Size = New System.Drawing.Size(32, 32)
        Me.lThemes.TabIndex = 170
        Me.lThemes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lLang
        '
        Me.lLang.AccessibleName = "set_lang"
        Me.lLang.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lLang.ForeColor = System.Drawing.Color.White
        Me.lLang.Image = Global.My.Resources.Resources.lang32
        Me.lLang.Location = New System.Drawing.Point(819, 9)
        Me.lLang.Name = "lLang"
        Me.lLang.Size = New System.Drawing.Size(32, 32)
        Me.lLang.TabIndex = 170
        Me.lLang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmsLangs
        '
        Me.cmsLangs.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmsLangs.Name = "cms"
        Me.cmsLangs.Size = New System.Drawing.Size(61, 4)
        '
        'cmsHelp
        '
        Me.cmsHelp.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmsHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp, Me.tsmiNew, Me.tsmiSupport, Me.ToolStripSeparator3, Me.tsmiHome, Me.tsmiFree, Me.tsmiCHome, Me.ToolStripSeparator6, Me.tsmiTrans, Me.ToolStripSeparator7, Me.tsmiRecommend, Me.tsmiCheckVersion, Me.ToolStripSeparator5, Me.tsmiAbout})
        Me.cmsHelp.Name = "cms"
        Me.cmsHelp.Size = New System.Drawing.Size(210, 248)
        '
        'tsmiHelp
        '
        Me.tsmiHelp.AccessibleDescription = "online_help"
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.ShortcutKeyDisplayString = "F1"
        Me.tsmiHelp.Size = New System.Drawing.Size(209, 22)
        Me.tsmiHelp.Text = "Online help"
        '
        'tsmiNew
        '
        Me.tsmiNew.AccessibleDescription = "update_his"
        Me.tsmiNew.Name = "tsmiNew"
        Me.tsmiNew.Size = New System.Drawing.Size(209, 22)
        Me.tsmiNew.Text = "Update history"
        '
        'tsmiSupport
        '
        Me.tsmiSupport.AccessibleDescription = "support"
        Me.tsmiSupport.Name = "tsmiSupport"
        Me.tsmiSupport.Size = New System.Drawing.Size(209, 22)
        Me.tsmiSupport.Text = "Request support"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(206, 6)
        '
        'tsmiHome
        '
        Me.tsmiHome.AccessibleDescription = "prod_home"
        Me.tsmiHome.Name = "tsmiHome"
        Me.tsmiHome.Size = New System.Drawing.Size(209, 22)
        Me.tsmiHome.Text = "Product homepage"
        '
        'tsmiFree
        '
        Me.tsmiFree.AccessibleDescription = "all_free"
        Me.tsmiFree.Name = "tsmiFree"
        Me.tsmiFree.Size = New System.Drawing.Size(209, 22)
        Me.tsmiFree.Text = "View all our freeware"
        '
        'tsmiCHome
        '
        Me.tsmiCHome.AccessibleDescription = "comp_home"
        Me.tsmiCHome.Name = "tsmiCHome"
        Me.tsmiCHome.Size = New System.Drawing.Size(209, 22)
        Me.tsmiCHome.Text = "Company Homepage"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(206, 6)
        '
        'tsmiTrans
        '
        Me.tsmiTrans.AccessibleDescription = "translate"
        Me.tsmiTrans.Name = "tsmiTrans"
        Me.tsmiTrans.Size = New System.Drawing.Size(209, 22)
        Me.tsmiTrans.Text = "Help us translate it"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(206, 6)
        '
        'tsmiRecommend
        '
        Me.tsmiRecommend.AccessibleDescription = "recommend_menu"
        Me.tsmiRecommend.Name = "tsmiRecommend"
        Me.tsmiRecommend.Size = New System.Drawing.Size(209, 22)
        Me.tsmiRecommend.Text = "Recommend to Friends"
        '
        'tsmiCheckVersion
        '
        Me.tsmiCheckVersion.AccessibleDescription = "check_new"
        Me.tsmiCheckVersion.Name = "tsmiCheckVersion"
        Me.tsmiCheckVersion.Size = New System.Drawing.Size(209, 22)
        Me.tsmiCheckVersion.Text = "Check Latest Version"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(206, 6)
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(209, 22)
        Me.tsmiAbout.Text = "About Date Time Counter"
        '
        'tNews
        '
        Me.tNews.Enabled = True
        Me.tNews.Interval = 60000
        '
        'cmsThemes
        '
        Me.cmsThemes.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmsThemes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiBlue, Me.ToolStripSeparator4, Me.tsmiGray, Me.ToolStripSeparator8, Me.tsmiEggplant, Me.ToolStripSeparator9, Me.tsmi139Mail})
        Me.cmsThemes.Name = "cms"
        Me.cmsThemes.Size = New System.Drawing.Size(68, 126)
        Me.cmsThemes.Text = "THEMES"
        '
        'tsmiBlue
        '
        Me.tsmiBlue.AccessibleDescription = ""
        Me.tsmiBlue.AutoSize = False
        Me.tsmiBlue.BackColor = System.Drawing.Color.FromArgb(CType(CType(93, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.tsmiBlue.Name = "tsmiBlue"
        Me.tsmiBlue.Size = New System.Drawing.Size(90, 26)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(64, 6)
        '
        'tsmiGray
        '
        Me.tsmiGray.AccessibleDescription = ""
        Me.tsmiGray.AutoSize = False
        Me.tsmiGray.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.tsmiGray.Name = "tsmiGray"
        Me.tsmiGray.Size = New System.Drawing.Size(90, 26)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(64, 6)
        '
        'tsmiEggplant
        '
        Me.tsmiEggplant.AutoSize = False
        Me.tsmiEggplant.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.tsmiEggplant.Name = "tsmiEggplant"
        Me.tsmiEggplant.Size = New System.Drawing.Size(90, 26)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(64, 6)
        '
        'tsmi139Mail
        '
        Me.tsmi139Mail.AutoSize = False
        Me.tsmi139Mail.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.tsmi139Mail.Name = "tsmi139Mail"
        Me.tsmi139Mail.Size = New System.Drawing.Size(90, 26)
        '
        'llExport
        '
        Me.llExport.AccessibleDescription = "export_file"
        Me.llExport.AutoSize = True
        Me.llExport.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llExport.Location = New System.Drawing.Point(534, 515)
        Me.llExport.Name = "llExport"
        Me.llExport.Size = New System.Drawing.Size(83, 15)
        Me.llExport.TabIndex = 5011
        Me.llExport.TabStop = True
        Me.llExport.Text = "Export to file..."
        '
        'llNone
        '
        Me.llNone.AccessibleDescription = "uncheck_all"
        Me.llNone.AutoSize = True
        Me.llNone.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llNone.Location = New System.Drawing.Point(344, 523)
        Me.llNone.Name = "llNone"
        Me.llNone.Size = New System.Drawing.Size(68, 15)
        Me.llNone.TabIndex = 5008
        Me.llNone.TabStop = True
        Me.llNone.Text = "Uncheck all"
        '
        'llAll
        '
        Me.llAll.AccessibleDescription = "check_all1"
        Me.llAll.AutoSize = True
        Me.llAll.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llAll.Location = New System.Drawing.Point(292, 500)
        Me.llAll.Name = "llAll"
        Me.llAll.Size = New System.Drawing.Size(55, 15)
        Me.llAll.TabIndex = 5007
        Me.llAll.TabStop = True
        Me.llAll.Text = "Check all"
        '
        'llRecom
        '
        Me.llRecom.AccessibleDescription = "recom"
        Me.llRecom.AutoSize = True
        Me.llRecom.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llRecom.Location = New System.Drawing.Point(146, 500)
        Me.llRecom.Name = "llRecom"
        Me.llRecom.Size = New System.Drawing.Size(88, 15)
        Me.llRecom.TabIndex = 5006
        Me.llRecom.TabStop = True
        Me.llRecom.Text = "Recommended"
        '
        'llOpenLoc
        '
        Me.llOpenLoc.AccessibleDescription = "open_location"
        Me.llOpenLoc.AutoSize = True
        Me.llOpenLoc.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llOpenLoc.Location = New System.Drawing.Point(446, 523)
        Me.llOpenLoc.Name = "llOpenLoc"
        Me.llOpenLoc.Size = New System.Drawing.Size(82, 15)
        Me.llOpenLoc.TabIndex = 5009
        Me.llOpenLoc.TabStop = True
        Me.llOpenLoc.Text = "Open location"
        '
        'bClean
        '
        Me.bClean.AccessibleDescription = "clean"
        Me.bClean.AccessibleName = ""
        Me.bClean.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bClean.FlatAppearance.BorderSize = 0
        Me.bClean.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClean.ForeColor = System.Drawing.Color.White
        Me.bClean.Location = New System.Drawing.Point(146, 523)
        Me.bClean.Name = "bClean"
        Me.bClean.Size = New System.Drawing.Size(84, 27)
        Me.bClean.TabIndex = 5005
        Me.bClean.Tag = ""
        Me.bClean.Text = "Clean"
        Me.bClean.UseVisualStyleBackColor = False
        '
        'sc
        '
        Me.sc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sc.Location = New System.Drawing.Point(1, 64)
        Me.sc.Name = "sc"
        '
        'sc.Panel1
        '
        Me.sc.Panel1.Controls.Add(Me.ttv)
        Me.sc.Panel1MinSize = 270
        '
        'sc.Panel2
        '
        Me.sc.Panel2.Controls.Add(Me.tlv)
        Me.sc.Size = New System.Drawing.Size(750, 399)
        Me.sc.SplitterDistance = 270
        Me.sc.TabIndex = 194
        '
        'ttv
        '
        Me.ttv.AccessibleDescription = ""
        Me.ttv.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ttv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ttv.ContextMenuStrip = Me.cmsLeft
        Me.ttv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ttv.HideSelection = False
        Me.ttv.ImageIndex = 0
        Me.ttv.ImageList = Me.il
        Me.ttv.ItemHeight = 21
        Me.ttv.Location = New System.Drawing.Point(0, 0)
        Me.ttv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ttv.Name = "ttv"
        Me.ttv.SelectedImageIndex = 0
        Me.ttv.Size = New System.Drawing.Size(268, 397)
        Me.ttv.TabIndex = 5017
        '
        'cmsLeft
        '
        Me.cmsLeft.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmsLeft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiScan, Me.ToolStripSeparator10, Me.tsmiRecom, Me.tsmiAll, Me.tsmiNone})
        Me.cmsLeft.Name = "cms"
        Me.cmsLeft.Size = New System.Drawing.Size(165, 98)
        '
        'tsmiScan
        '
        Me.tsmiScan.AccessibleDescription = "scan"
        Me.tsmiScan.ForeColor = System.Drawing.Color.White
        Me.tsmiScan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiScan.Name = "tsmiScan"
        Me.tsmiScan.ShortcutKeyDisplayString = ""
        Me.tsmiScan.Size = New System.Drawing.Size(164, 22)
        Me.tsmiScan.Text = "Scan"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(161, 6)
        '
        'tsmiRecom
        '
        Me.tsmiRecom.AccessibleDescription = "recom"
        Me.tsmiRecom.ForeColor = System.Drawing.Color.White
        Me.tsmiRecom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiRecom.Name = "tsmiRecom"
        Me.tsmiRecom.ShortcutKeyDisplayString = ""
        Me.tsmiRecom.Size = New System.Drawing.Size(164, 22)
        Me.tsmiRecom.Text = "Check all"
        '
        'tsmiAll
        '
        Me.tsmiAll.AccessibleDescription = "check_all1"
        Me.tsmiAll.ForeColor = System.Drawing.Color.White
        Me.tsmiAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiAll.Name = "tsmiAll"
        Me.tsmiAll.ShortcutKeyDisplayString = ""
        Me.tsmiAll.Size = New System.Drawing.Size(164, 22)
        Me.tsmiAll.Text = "Invert checks"
        '
        'tsmiNone
        '
        Me.tsmiNone.AccessibleDescription = "uncheck_all"
        Me.tsmiNone.ForeColor = System.Drawing.Color.White
        Me.tsmiNone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiNone.Name = "tsmiNone"
        Me.tsmiNone.ShortcutKeyDisplayString = ""
        Me.tsmiNone.Size = New System.Drawing.Size(164, 22)
        Me.tsmiNone.Text = "Check by finding"
        '
        'il
        '
        Me.il.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.il.ImageSize = New System.Drawing.Size(20, 16)
        Me.il.TransparentColor = System.Drawing.Color.Transparent
        '
        'tlv
        '
        Me.tlv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tlv.CheckBoxes = True
        Me.tlv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chType, Me.chRes, Me.chSize})
        Me.tlv.ContextMenuStrip = Me.cmsRight
        Me.tlv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlv.FullRowSelect = True
        Me.tlv.GridLines = True
        Me.tlv.HideSelection = False
        Me.tlv.Location = New System.Drawing.Point(0, 0)
        Me.tlv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlv.Name = "tlv"
        Me.tlv.ShowItemToolTips = True
        Me.tlv.Size = New System.Drawing.Size(474, 397)
        Me.tlv.SmallImageList = Me.il
        Me.tlv.TabIndex = 5018
        Me.tlv.UseCompatibleStateImageBehavior = False
        Me.tlv.View = System.Windows.Forms.View.Details
        '
        'chType
        '
        Me.chType.Name = "chType"
        Me.chType.Tag = ""
        Me.chType.Text = "         Type"
        Me.chType.Width = 190
        '
        'chRes
        '
        Me.chRes.Name = "chRes"
        Me.chRes.Tag = ""
        Me.chRes.Text = "Resource"
        Me.chRes.Width = 340
        '
        'chSize
        '
        Me.chSize.Text = "Size"
        Me.chSize.Width = 70
        '
        'cmsRight
        '
        Me.cmsRight.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmsRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiClean, Me.ToolStripSeparator11, Me.tsmiOpenLoc, Me.tsmiPro, Me.tsmiExport})
        Me.cmsRight.Name = "cms"
        Me.cmsRight.Size = New System.Drawing.Size(144, 98)
        '
        'tsmiClean
        '
        Me.tsmiClean.AccessibleDescription = "clean"
        Me.tsmiClean.ForeColor = System.Drawing.Color.White
        Me.tsmiClean.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiClean.Name = "tsmiClean"
        Me.tsmiClean.ShortcutKeyDisplayString = ""
        Me.tsmiClean.Size = New System.Drawing.Size(143, 22)
        Me.tsmiClean.Text = "Scan"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(140, 6)
        '
        'tsmiOpenLoc
        '
        Me.tsmiOpenLoc.AccessibleDescription = "open_location"
        Me.tsmiOpenLoc.ForeColor = System.Drawing.Color.White
        Me.tsmiOpenLoc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiOpenLoc.Name = "tsmiOpenLoc"
        Me.tsmiOpenLoc.ShortcutKeyDisplayString = ""
        Me.tsmiOpenLoc.Size = New System.Drawing.Size(143, 22)
        Me.tsmiOpenLoc.Text = "Check all"
        '
        'tsmiPro
        '
        Me.tsmiPro.AccessibleDescription = "pro"
        Me.tsmiPro.ForeColor = System.Drawing.Color.Black
        Me.tsmiPro.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiPro.Name = "tsmiPro"
        Me.tsmiPro.ShortcutKeyDisplayString = ""
        Me.tsmiPro.Size = New System.Drawing.Size(143, 22)
        Me.tsmiPro.Text = "Properties"
        '
        'tsmiExport
        '
        Me.tsmiExport.AccessibleDescription = "export_file"
        Me.tsmiExport.ForeColor = System.Drawing.Color.White
        Me.tsmiExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiExport.Name = "tsmiExport"
        Me.tsmiExport.ShortcutKeyDisplayString = ""
        Me.tsmiExport.Size = New System.Drawing.Size(143, 22)
        Me.tsmiExport.Text = "Invert checks"
        '
        'lSum
        '
        Me.lSum.AutoSize = True
        Me.lSum.Location = New System.Drawing.Point(9, 90)
        Me.lSum.Name = "lSum"
        Me.lSum.Size = New System.Drawing.Size(0, 15)
        Me.lSum.TabIndex = 184
        '
        'lDescProg
        '
        Me.lDescProg.AutoSize = True
        Me.lDescProg.Location = New System.Drawing.Point(9, 485)
        Me.lDescProg.Name = "lDescProg"
        Me.lDescProg.Size = New System.Drawing.Size(82, 15)
        Me.lDescProg.TabIndex = 1
        Me.lDescProg.Text = "desc & progress"
        '
        'bScan
        '
        Me.bScan.AccessibleDescription = "scan"
        Me.bScan.AccessibleName = "scan_tip"
        Me.bScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bScan.FlatAppearance.BorderSize = 0
        Me.bScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bScan.ForeColor = System.Drawing.Color.White
        Me.bScan.Location = New System.Drawing.Point(9, 523)
        Me.bScan.Name = "bScan"
        Me.bScan.Size = New System.Drawing.Size(86, 27)
        Me.bScan.TabIndex = 5004
        Me.bScan.Tag = ""
        Me.bScan.Text = "Scan"
        Me.bScan.UseVisualStyleBackColor = False
        '
        'pProgress
        '
        Me.pProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.pProgress.Controls.Add(Me.lProgText)
        Me.pProgress.Location = New System.Drawing.Point(9, 72)
        Me.pProgress.Name = "pProgress"
        Me.pProgress.Size = New System.Drawing.Size(404, 18)
        Me.pProgress.TabIndex = 180
        Me.pProgress.Visible = False
        '
        'lProgText
        '
        Me.lProgText.AccessibleDescription = ""
        Me.lProgText.ForeColor = System.Drawing.Color.White
        Me.lProgText.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lProgText.Location = New System.Drawing.Point(0, 0)
        Me.lProgText.Name = "lProgText"
        Me.lProgText.Size = New System.Drawing.Size(177, 18)
        Me.lProgText.TabIndex = 176
        Me.lProgText.Text = "25%"
        Me.lProgText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'llPro
        '
        Me.llPro.AccessibleDescription = "pro"
        Me.llPro.AutoSize = True
        Me.llPro.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llPro.Location = New System.Drawing.Point(468, 500)
        Me.llPro.Name = "llPro"
        Me.llPro.Size = New System.Drawing.Size(60, 15)
        Me.llPro.TabIndex = 5012
        Me.llPro.TabStop = True
        Me.llPro.Text = "Properties"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1008, 661)
        Me.Controls.Add(Me.llPro)
        Me.Controls.Add(Me.lSum)
        Me.Controls.Add(Me.llAll)
        Me.Controls.Add(Me.llExport)
        Me.Controls.Add(Me.llRecom)
        Me.Controls.Add(Me.bClean)
        Me.Controls.Add(Me.llNone)
        Me.Controls.Add(Me.llOpenLoc)
        Me.Controls.Add(Me.lDescProg)
        Me.Controls.Add(Me.sc)
        Me.Controls.Add(Me.bScan)
        Me.Controls.Add(Me.pBottom)
        Me.Controls.Add(Me.pProgress)
        Me.Controls.Add(Me.pBanner)
        Me.Controls.Add(Me.lProgress)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WinExt Privacy Protector"
        Me.pBanner.ResumeLayout(False)
        Me.pBanner.PerformLayout()
        Me.pBottom.ResumeLayout(False)
        Me.pBottom.PerformLayout()
        Me.cmsHelp.ResumeLayout(False)
        Me.cmsThemes.ResumeLayout(False)
        Me.sc.Panel1.ResumeLayout(False)
        Me.sc.Panel2.ResumeLayout(False)
        Me.sc.ResumeLayout(False)
        Me.cmsLeft.ResumeLayout(False)
        Me.cmsRight.ResumeLayout(False)
        Me.pProgress.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents lProgress As System.Windows.Forms.Label
    Friend WithEvents pBanner As System.Windows.Forms.Panel
    Friend WithEvents lEFN As System.Windows.Forms.Label
    Friend WithEvents lLogo As System.Windows.Forms.Label
    Friend WithEvents lVer As System.Windows.Forms.Label
    Friend WithEvents pBottom As System.Windows.Forms.Panel
    Friend WithEvents lLang As System.Windows.Forms.Label
    Friend WithEvents cmsLangs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents lCompLogo As System.Windows.Forms.Label
    Friend WithEvents chTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAction As System.Windows.Forms.ColumnHeader
    Friend WithEvents chResource As System.Windows.Forms.ColumnHeader
    Friend WithEvents chNewName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lFB As System.Windows.Forms.Label
    Friend WithEvents lTwitter As System.Windows.Forms.Label
    Friend WithEvents lMenu As System.Windows.Forms.Label
    Friend WithEvents cmsHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiTrans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRecommend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCheckVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lNews As System.Windows.Forms.Label
    Friend WithEvents tNews As System.Windows.Forms.Timer
    Friend WithEvents cmsThemes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiEggplant As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmi139Mail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lThemes As System.Windows.Forms.Label
    Friend WithEvents lDescProg As System.Windows.Forms.Label
    Friend WithEvents pProgress As System.Windows.Forms.Panel
    Friend WithEvents lProgText As System.Windows.Forms.Label
    Friend WithEvents bScan As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lSum As System.Windows.Forms.Label
    Friend WithEvents sc As System.Windows.Forms.SplitContainer
    Friend WithEvents bClean As System.Windows.Forms.Button
    Friend WithEvents llOpenLoc As System.Windows.Forms.LinkLabel
    Friend WithEvents llRecom As System.Windows.Forms.LinkLabel
    Friend WithEvents llNone As System.Windows.Forms.LinkLabel
    Friend WithEvents llAll As System.Windows.Forms.LinkLabel
    Friend WithEvents cmsLeft As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRecom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRight As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiClean As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiOpenLoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents llExport As System.Windows.Forms.LinkLabel
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lDonate As System.Windows.Forms.Label
    Friend WithEvents lWinExt As System.Windows.Forms.Label
    Friend WithEvents ttv As TSSFL.UIControl.TTreeView
    Friend WithEvents tlv As TSSFL.UIControl.TListView
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRes As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents il As System.Windows.Forms.ImageList
    Friend WithEvents llPro As System.Windows.Forms.LinkLabel
    Friend WithEvents tsmiPro As System.Windows.Forms.ToolStripMenuItem

End Class
