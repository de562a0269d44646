Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents spnMaxURLs As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdCheckLinks As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents panelTop As System.Windows.Forms.Panel
    Friend WithEvents panelMiddle As System.Windows.Forms.Panel
    Friend WithEvents splitterHorz As System.Windows.Forms.Splitter
    Friend WithEvents cmbURI As System.Windows.Forms.ComboBox
    Friend WithEvents PanelTopCentre As System.Windows.Forms.Panel
    Friend WithEvents PanelTopRight As System.Windows.Forms.Panel
    Friend WithEvents PanelTopLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelMiddleLeft As System.Windows.Forms.Panel
    Friend WithEvents mnuLinkActions As System.Windows.Forms.ContextMenu
    Friend WithEvents prbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrElapsed As System.Windows.Forms.Timer
    Friend WithEvents lsvLinks As System.Windows.Forms.ListView
    Friend WithEvents colLinkURL As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLinkTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLinkReponseCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlLinks As System.Windows.Forms.ImageList
    Friend WithEvents stbStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents stbPanelOperation As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbPanelProgress As System.Windows.Forms.StatusBarPanel
    Friend WithEvents colPageURL As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuLinkAnalyseSourcePage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLinkAnalyseTargetPage As System.Windows.Forms.MenuItem
    Friend WithEvents PanelFooter As System.Windows.Forms.Panel
    Friend WithEvents PanelFooterRight As System.Windows.Forms.Panel
    Friend WithEvents panelFooterLeft As System.Windows.Forms.Panel
    Friend WithEvents trvPageAnalysis As System.Windows.Forms.TreeView
    Friend WithEvents stbPanelStarted As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbPanelBroken As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbPanelElapsed As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelBottomLeft As System.Windows.Forms.Panel
    Friend WithEvents splitterVert As System.Windows.Forms.Splitter
    Friend WithEvents PanelBottomRight As System.Windows.Forms.Panel
    Friend WithEvents webBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents PanelBottomLeftTop As System.Windows.Forms.Panel
    Friend WithEvents PanelBottomLeftBottom As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelBottomRightTop As System.Windows.Forms.Panel
    Friend WithEvents PanelBottomRightBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelMiddleLeftTop As System.Windows.Forms.Panel
    Friend WithEvents PanelMiddleLeftBottom As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowserBack As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserForward As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserStop As System.Windows.Forms.Button
    Friend WithEvents colResponse As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdBrowserSource As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserPreview As System.Windows.Forms.Button
    Friend WithEvents txtBrowserSource As System.Windows.Forms.RichTextBox
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents cmdBrowserFileSave As System.Windows.Forms.Button
    Friend WithEvents dlgFileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents lblBrowserStatus As System.Windows.Forms.Label
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileLoad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents dlgFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuLinkActionBranchSource As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLinkActionBranchTarget As System.Windows.Forms.MenuItem
    Friend WithEvents ttpTooltips As System.Windows.Forms.ToolTip
    Friend WithEvents mnuEditPreferences As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpRegister As System.Windows.Forms.MenuItem
    Friend WithEvents tmrLinkRetry As System.Windows.Forms.Timer
    Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents hlpHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnuHelpWeb As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.stbStatusBar = New System.Windows.Forms.StatusBar
        Me.stbPanelOperation = New System.Windows.Forms.StatusBarPanel
        Me.stbPanelStarted = New System.Windows.Forms.StatusBarPanel
        Me.stbPanelElapsed = New System.Windows.Forms.StatusBarPanel
        Me.stbPanelBroken = New System.Windows.Forms.StatusBarPanel
        Me.stbPanelProgress = New System.Windows.Forms.StatusBarPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.spnMaxURLs = New System.Windows.Forms.NumericUpDown
        Me.cmdCheckLinks = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.panelTop = New System.Windows.Forms.Panel
        Me.PanelTopCentre = New System.Windows.Forms.Panel
        Me.cmbURI = New System.Windows.Forms.ComboBox
        Me.PanelTopRight = New System.Windows.Forms.Panel
        Me.PanelTopLeft = New System.Windows.Forms.Panel
        Me.panelMiddle = New System.Windows.Forms.Panel
        Me.PanelMiddleLeft = New System.Windows.Forms.Panel
        Me.PanelMiddleLeftBottom = New System.Windows.Forms.Panel
        Me.lsvLinks = New System.Windows.Forms.ListView
        Me.colPageURL = New System.Windows.Forms.ColumnHeader
        Me.colLinkURL = New System.Windows.Forms.ColumnHeader
        Me.colLinkTime = New System.Windows.Forms.ColumnHeader
        Me.colLinkReponseCode = New System.Windows.Forms.ColumnHeader
        Me.colResponse = New System.Windows.Forms.ColumnHeader
        Me.mnuLinkActions = New System.Windows.Forms.ContextMenu
        Me.mnuLinkActionBranchSource = New System.Windows.Forms.MenuItem
        Me.mnuLinkActionBranchTarget = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuLinkAnalyseSourcePage = New System.Windows.Forms.MenuItem
        Me.mnuLinkAnalyseTargetPage = New System.Windows.Forms.MenuItem
        Me.imlLinks = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelMiddleLeftTop = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.prbProgress = New System.Windows.Forms.ProgressBar
        Me.tmrElapsed = New System.Windows.Forms.Timer(Me.components)
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuFileNew = New System.Windows.Forms.MenuItem
        Me.mnuFileLoad = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuFileSave = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuEditPreferences = New System.Windows.Forms.MenuItem
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuHelpContents = New System.Windows.Forms.MenuItem
        Me.mnuHelpRegister = New System.Windows.Forms.MenuItem
        Me.splitterHorz = New System.Windows.Forms.Splitter
        Me.trvPageAnalysis = New System.Windows.Forms.TreeView
        Me.PanelFooter = New System.Windows.Forms.Panel
        Me.panelFooterLeft = New System.Windows.Forms.Panel
        Me.PanelFooterRight = New System.Windows.Forms.Panel
        Me.PanelBottomLeft = New System.Windows.Forms.Panel
        Me.PanelBottomLeftBottom = New System.Windows.Forms.Panel
        Me.PanelBottomLeftTop = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblBrowserStatus = New System.Windows.Forms.Label
        Me.splitterVert = New System.Windows.Forms.Splitter
        Me.PanelBottomRight = New System.Windows.Forms.Panel
        Me.PanelBottomRightBottom = New System.Windows.Forms.Panel
        Me.webBrowser = New AxSHDocVw.AxWebBrowser
        Me.txtBrowserSource = New System.Windows.Forms.RichTextBox
        Me.PanelBottomRightTop = New System.Windows.Forms.Panel
        Me.cmdBrowserFileSave = New System.Windows.Forms.Button
        Me.cmdBrowserPreview = New System.Windows.Forms.Button
        Me.cmdBrowserSource = New System.Windows.Forms.Button
        Me.cmdBrowserStop = New System.Windows.Forms.Button
        Me.cmdBrowserRefresh = New System.Windows.Forms.Button
        Me.cmdBrowserForward = New System.Windows.Forms.Button
        Me.cmdBrowserBack = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.dlgFileSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.ttpTooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrLinkRetry = New System.Windows.Forms.Timer(Me.components)
        Me.hlpHelp = New System.Windows.Forms.HelpProvider
        Me.mnuHelpWeb = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        CType(Me.stbPanelOperation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbPanelStarted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbPanelElapsed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbPanelBroken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbPanelProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnMaxURLs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTop.SuspendLayout()
        Me.PanelTopCentre.SuspendLayout()
        Me.PanelTopRight.SuspendLayout()
        Me.PanelTopLeft.SuspendLayout()
        Me.panelMiddle.SuspendLayout()
        Me.PanelMiddleLeft.SuspendLayout()
        Me.PanelMiddleLeftBottom.SuspendLayout()
        Me.PanelMiddleLeftTop.SuspendLayout()
        Me.PanelFooter.SuspendLayout()
        Me.panelFooterLeft.SuspendLayout()
        Me.PanelFooterRight.SuspendLayout()
        Me.PanelBottomLeft.SuspendLayout()
        Me.PanelBottomLeftBottom.SuspendLayout()
        Me.PanelBottomLeftTop.SuspendLayout()
        Me.PanelBottomRight.SuspendLayout()
        Me.PanelBottomRightBottom.SuspendLayout()
        CType(Me.webBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottomRightTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'stbStatusBar
        '
        Me.stbStatusBar.Location = New System.Drawing.Point(0, -2)
        Me.stbStatusBar.Name = "stbStatusBar"
        Me.stbStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbPanelOperation, Me.stbPanelStarted, Me.stbPanelElapsed, Me.stbPanelBroken, Me.stbPanelProgress})
        Me.stbStatusBar.ShowPanels = True
        Me.stbStatusBar.Size = New System.Drawing.Size(848, 22)
        Me.stbStatusBar.SizingGrip = False
        Me.stbStatusBar.TabIndex = 1
        '
        'stbPanelOperation
        '
        Me.stbPanelOperation.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stbPanelOperation.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.stbPanelOperation.Width = 448
        '
        'stbPanelStarted
        '
        Me.stbPanelStarted.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbPanelStarted.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbPanelStarted.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.stbPanelStarted.MinWidth = 100
        '
        'stbPanelElapsed
        '
        Me.stbPanelElapsed.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbPanelElapsed.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbPanelElapsed.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.stbPanelElapsed.MinWidth = 100
        '
        'stbPanelBroken
        '
        Me.stbPanelBroken.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.stbPanelBroken.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbPanelBroken.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.stbPanelBroken.MinWidth = 100
        '
        'stbPanelProgress
        '
        Me.stbPanelProgress.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbPanelProgress.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.stbPanelProgress.MinWidth = 100
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(-88, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Max URL's:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Start Page URL:"
        '
        'spnMaxURLs
        '
        Me.spnMaxURLs.Location = New System.Drawing.Point(115, 14)
        Me.spnMaxURLs.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.spnMaxURLs.Name = "spnMaxURLs"
        Me.spnMaxURLs.Size = New System.Drawing.Size(56, 20)
        Me.spnMaxURLs.TabIndex = 4
        Me.spnMaxURLs.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'cmdCheckLinks
        '
        Me.cmdCheckLinks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCheckLinks.Location = New System.Drawing.Point(187, 12)
        Me.cmdCheckLinks.Name = "cmdCheckLinks"
        Me.cmdCheckLinks.Size = New System.Drawing.Size(85, 24)
        Me.cmdCheckLinks.TabIndex = 0
        Me.cmdCheckLinks.Text = "&Start Scan"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Max Links to follow:"
        '
        'panelTop
        '
        Me.panelTop.Controls.Add(Me.PanelTopCentre)
        Me.panelTop.Controls.Add(Me.PanelTopRight)
        Me.panelTop.Controls.Add(Me.PanelTopLeft)
        Me.panelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTop.Location = New System.Drawing.Point(0, 0)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(936, 48)
        Me.panelTop.TabIndex = 12
        '
        'PanelTopCentre
        '
        Me.PanelTopCentre.Controls.Add(Me.cmbURI)
        Me.PanelTopCentre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTopCentre.DockPadding.Top = 14
        Me.PanelTopCentre.Location = New System.Drawing.Point(96, 0)
        Me.PanelTopCentre.Name = "PanelTopCentre"
        Me.PanelTopCentre.Size = New System.Drawing.Size(552, 48)
        Me.PanelTopCentre.TabIndex = 11
        '
        'cmbURI
        '
        Me.cmbURI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbURI.Items.AddRange(New Object() {"http://www.bbc.co.uk", "http://www.download.com", "http://www.accenture.co.uk", "http://www.accenture.com", "http://www.demon.net"})
        Me.cmbURI.Location = New System.Drawing.Point(0, 14)
        Me.cmbURI.Name = "cmbURI"
        Me.cmbURI.Size = New System.Drawing.Size(552, 21)
        Me.cmbURI.TabIndex = 1
        Me.cmbURI.Text = "http://www.bbc.co.uk"
        '
        'PanelTopRight
        '
        Me.PanelTopRight.Controls.Add(Me.spnMaxURLs)
        Me.PanelTopRight.Controls.Add(Me.Label4)
        Me.PanelTopRight.Controls.Add(Me.cmdCheckLinks)
        Me.PanelTopRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelTopRight.Location = New System.Drawing.Point(648, 0)
        Me.PanelTopRight.Name = "PanelTopRight"
        Me.PanelTopRight.Size = New System.Drawing.Size(288, 48)
        Me.PanelTopRight.TabIndex = 10
        '
        'PanelTopLeft
        '
        Me.PanelTopLeft.Controls.Add(Me.Label1)
        Me.PanelTopLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopLeft.Name = "PanelTopLeft"
        Me.PanelTopLeft.Size = New System.Drawing.Size(96, 48)
        Me.PanelTopLeft.TabIndex = 9
        '
        'panelMiddle
        '
        Me.panelMiddle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelMiddle.Controls.Add(Me.PanelMiddleLeft)
        Me.panelMiddle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelMiddle.Location = New System.Drawing.Point(0, 48)
        Me.panelMiddle.Name = "panelMiddle"
        Me.panelMiddle.Size = New System.Drawing.Size(936, 192)
        Me.panelMiddle.TabIndex = 13
        '
        'PanelMiddleLeft
        '
        Me.PanelMiddleLeft.Controls.Add(Me.PanelMiddleLeftBottom)
        Me.PanelMiddleLeft.Controls.Add(Me.PanelMiddleLeftTop)
        Me.PanelMiddleLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMiddleLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelMiddleLeft.Name = "PanelMiddleLeft"
        Me.PanelMiddleLeft.Size = New System.Drawing.Size(932, 188)
        Me.PanelMiddleLeft.TabIndex = 2
        '
        'PanelMiddleLeftBottom
        '
        Me.PanelMiddleLeftBottom.Controls.Add(Me.lsvLinks)
        Me.PanelMiddleLeftBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMiddleLeftBottom.Location = New System.Drawing.Point(0, 24)
        Me.PanelMiddleLeftBottom.Name = "PanelMiddleLeftBottom"
        Me.PanelMiddleLeftBottom.Size = New System.Drawing.Size(932, 164)
        Me.PanelMiddleLeftBottom.TabIndex = 2
        '
        'lsvLinks
        '
        Me.lsvLinks.AllowColumnReorder = True
        Me.lsvLinks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPageURL, Me.colLinkURL, Me.colLinkTime, Me.colLinkReponseCode, Me.colResponse})
        Me.lsvLinks.ContextMenu = Me.mnuLinkActions
        Me.lsvLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvLinks.FullRowSelect = True
        Me.lsvLinks.GridLines = True
        Me.lsvLinks.HideSelection = False
        Me.lsvLinks.Location = New System.Drawing.Point(0, 0)
        Me.lsvLinks.MultiSelect = False
        Me.lsvLinks.Name = "lsvLinks"
        Me.lsvLinks.Size = New System.Drawing.Size(932, 164)
        Me.lsvLinks.SmallImageList = Me.imlLinks
        Me.lsvLinks.TabIndex = 0
        Me.lsvLinks.View = System.Windows.Forms.View.Details
        '
        'colPageURL
        '
        Me.colPageURL.Text = "Source Page"
        Me.colPageURL.Width = 329
        '
        'colLinkURL
        '
        Me.colLinkURL.Text = "Target Page"
        Me.colLinkURL.Width = 347
        '
        'colLinkTime
        '
        Me.colLinkTime.Text = "Response Time"
        Me.colLinkTime.Width = 99
        '
        'colLinkReponseCode
        '
        Me.colLinkReponseCode.Text = "Status"
        Me.colLinkReponseCode.Width = 103
        '
        'colResponse
        '
        Me.colResponse.Text = "Response"
        Me.colResponse.Width = 334
        '
        'mnuLinkActions
        '
        Me.mnuLinkActions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLinkActionBranchSource, Me.mnuLinkActionBranchTarget, Me.MenuItem14, Me.mnuLinkAnalyseSourcePage, Me.mnuLinkAnalyseTargetPage})
        '
        'mnuLinkActionBranchSource
        '
        Me.mnuLinkActionBranchSource.Index = 0
        Me.mnuLinkActionBranchSource.Text = "New Scan from Source Page"
        '
        'mnuLinkActionBranchTarget
        '
        Me.mnuLinkActionBranchTarget.Index = 1
        Me.mnuLinkActionBranchTarget.Text = "New Scan from Target Page"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.Text = "-"
        '
        'mnuLinkAnalyseSourcePage
        '
        Me.mnuLinkAnalyseSourcePage.Index = 3
        Me.mnuLinkAnalyseSourcePage.Text = "Preview Source Page"
        '
        'mnuLinkAnalyseTargetPage
        '
        Me.mnuLinkAnalyseTargetPage.Index = 4
        Me.mnuLinkAnalyseTargetPage.Text = "Preview Target Page"
        '
        'imlLinks
        '
        Me.imlLinks.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlLinks.ImageStream = CType(resources.GetObject("imlLinks.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlLinks.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelMiddleLeftTop
        '
        Me.PanelMiddleLeftTop.Controls.Add(Me.Label7)
        Me.PanelMiddleLeftTop.Controls.Add(Me.Label6)
        Me.PanelMiddleLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMiddleLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelMiddleLeftTop.Name = "PanelMiddleLeftTop"
        Me.PanelMiddleLeftTop.Size = New System.Drawing.Size(932, 24)
        Me.PanelMiddleLeftTop.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!)
        Me.Label7.Location = New System.Drawing.Point(86, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "(right-click results for more options)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(8, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Scan Results"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbProgress
        '
        Me.prbProgress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.prbProgress.Location = New System.Drawing.Point(4, 1)
        Me.prbProgress.Name = "prbProgress"
        Me.prbProgress.Size = New System.Drawing.Size(80, 16)
        Me.prbProgress.Step = 1
        Me.prbProgress.TabIndex = 7
        '
        'tmrElapsed
        '
        Me.tmrElapsed.Interval = 1000
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileLoad, Me.MenuItem5, Me.mnuFileSave, Me.MenuItem12, Me.mnuFileExit})
        Me.MenuItem3.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Index = 0
        Me.mnuFileNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuFileNew.ShowShortcut = False
        Me.mnuFileNew.Text = "&Clear Results"
        '
        'mnuFileLoad
        '
        Me.mnuFileLoad.Index = 1
        Me.mnuFileLoad.Text = "&Load Results"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "-"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Index = 3
        Me.mnuFileSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuFileSave.Text = "&Save Results"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 4
        Me.MenuItem12.Text = "-"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 5
        Me.mnuFileExit.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.mnuFileExit.Text = "E&xit"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditPreferences})
        Me.MenuItem7.Text = "&Edit"
        '
        'mnuEditPreferences
        '
        Me.mnuEditPreferences.Index = 0
        Me.mnuEditPreferences.Text = "&Preferences..."
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem7, Me.MenuItem2})
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContents, Me.mnuHelpRegister, Me.MenuItem1, Me.mnuHelpWeb})
        Me.MenuItem2.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Index = 0
        Me.mnuHelpContents.Text = "&Contents... [F1]"
        '
        'mnuHelpRegister
        '
        Me.mnuHelpRegister.Index = 1
        Me.mnuHelpRegister.Text = "&Register..."
        '
        'splitterHorz
        '
        Me.splitterHorz.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitterHorz.Location = New System.Drawing.Point(0, 240)
        Me.splitterHorz.MinSize = 124
        Me.splitterHorz.Name = "splitterHorz"
        Me.splitterHorz.Size = New System.Drawing.Size(936, 3)
        Me.splitterHorz.TabIndex = 14
        Me.splitterHorz.TabStop = False
        '
        'trvPageAnalysis
        '
        Me.trvPageAnalysis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvPageAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvPageAnalysis.HideSelection = False
        Me.trvPageAnalysis.ImageList = Me.imlLinks
        Me.trvPageAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.trvPageAnalysis.Name = "trvPageAnalysis"
        Me.trvPageAnalysis.Size = New System.Drawing.Size(276, 298)
        Me.trvPageAnalysis.TabIndex = 1
        '
        'PanelFooter
        '
        Me.PanelFooter.Controls.Add(Me.panelFooterLeft)
        Me.PanelFooter.Controls.Add(Me.PanelFooterRight)
        Me.PanelFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFooter.Location = New System.Drawing.Point(0, 573)
        Me.PanelFooter.Name = "PanelFooter"
        Me.PanelFooter.Size = New System.Drawing.Size(936, 20)
        Me.PanelFooter.TabIndex = 12
        '
        'panelFooterLeft
        '
        Me.panelFooterLeft.Controls.Add(Me.stbStatusBar)
        Me.panelFooterLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFooterLeft.Location = New System.Drawing.Point(0, 0)
        Me.panelFooterLeft.Name = "panelFooterLeft"
        Me.panelFooterLeft.Size = New System.Drawing.Size(848, 20)
        Me.panelFooterLeft.TabIndex = 12
        '
        'PanelFooterRight
        '
        Me.PanelFooterRight.Controls.Add(Me.prbProgress)
        Me.PanelFooterRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelFooterRight.DockPadding.Bottom = 3
        Me.PanelFooterRight.DockPadding.Left = 4
        Me.PanelFooterRight.DockPadding.Right = 4
        Me.PanelFooterRight.Location = New System.Drawing.Point(848, 0)
        Me.PanelFooterRight.Name = "PanelFooterRight"
        Me.PanelFooterRight.Size = New System.Drawing.Size(88, 20)
        Me.PanelFooterRight.TabIndex = 1
        '
        'PanelBottomLeft
        '
        Me.PanelBottomLeft.Controls.Add(Me.PanelBottomLeftBottom)
        Me.PanelBottomLeft.Controls.Add(Me.PanelBottomLeftTop)
        Me.PanelBottomLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBottomLeft.Location = New System.Drawing.Point(0, 243)
        Me.PanelBottomLeft.Name = "PanelBottomLeft"
        Me.PanelBottomLeft.Size = New System.Drawing.Size(280, 330)
        Me.PanelBottomLeft.TabIndex = 16
        '
        'PanelBottomLeftBottom
        '
        Me.PanelBottomLeftBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBottomLeftBottom.Controls.Add(Me.trvPageAnalysis)
        Me.PanelBottomLeftBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottomLeftBottom.Location = New System.Drawing.Point(0, 28)
        Me.PanelBottomLeftBottom.Name = "PanelBottomLeftBottom"
        Me.PanelBottomLeftBottom.Size = New System.Drawing.Size(280, 302)
        Me.PanelBottomLeftBottom.TabIndex = 3
        '
        'PanelBottomLeftTop
        '
        Me.PanelBottomLeftTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBottomLeftTop.Controls.Add(Me.Label2)
        Me.PanelBottomLeftTop.Controls.Add(Me.lblBrowserStatus)
        Me.PanelBottomLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBottomLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelBottomLeftTop.Name = "PanelBottomLeftTop"
        Me.PanelBottomLeftTop.Size = New System.Drawing.Size(280, 28)
        Me.PanelBottomLeftTop.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Page Analysis:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBrowserStatus
        '
        Me.lblBrowserStatus.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBrowserStatus.Location = New System.Drawing.Point(96, 0)
        Me.lblBrowserStatus.Name = "lblBrowserStatus"
        Me.lblBrowserStatus.Size = New System.Drawing.Size(176, 24)
        Me.lblBrowserStatus.TabIndex = 9
        Me.lblBrowserStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'splitterVert
        '
        Me.splitterVert.Location = New System.Drawing.Point(280, 243)
        Me.splitterVert.MinSize = 220
        Me.splitterVert.Name = "splitterVert"
        Me.splitterVert.Size = New System.Drawing.Size(4, 330)
        Me.splitterVert.TabIndex = 17
        Me.splitterVert.TabStop = False
        '
        'PanelBottomRight
        '
        Me.PanelBottomRight.Controls.Add(Me.PanelBottomRightBottom)
        Me.PanelBottomRight.Controls.Add(Me.PanelBottomRightTop)
        Me.PanelBottomRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottomRight.Location = New System.Drawing.Point(284, 243)
        Me.PanelBottomRight.Name = "PanelBottomRight"
        Me.PanelBottomRight.Size = New System.Drawing.Size(652, 330)
        Me.PanelBottomRight.TabIndex = 18
        '
        'PanelBottomRightBottom
        '
        Me.PanelBottomRightBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBottomRightBottom.Controls.Add(Me.webBrowser)
        Me.PanelBottomRightBottom.Controls.Add(Me.txtBrowserSource)
        Me.PanelBottomRightBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottomRightBottom.Location = New System.Drawing.Point(0, 28)
        Me.PanelBottomRightBottom.Name = "PanelBottomRightBottom"
        Me.PanelBottomRightBottom.Size = New System.Drawing.Size(652, 302)
        Me.PanelBottomRightBottom.TabIndex = 2
        '
        'webBrowser
        '
        Me.webBrowser.ContainingControl = Me
        Me.webBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webBrowser.Enabled = True
        Me.webBrowser.Location = New System.Drawing.Point(0, 0)
        Me.webBrowser.OcxState = CType(resources.GetObject("webBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.webBrowser.Size = New System.Drawing.Size(648, 298)
        Me.webBrowser.TabIndex = 0
        '
        'txtBrowserSource
        '
        Me.txtBrowserSource.AcceptsTab = True
        Me.txtBrowserSource.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBrowserSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBrowserSource.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrowserSource.HideSelection = False
        Me.txtBrowserSource.Location = New System.Drawing.Point(0, 0)
        Me.txtBrowserSource.Name = "txtBrowserSource"
        Me.txtBrowserSource.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.txtBrowserSource.ShowSelectionMargin = True
        Me.txtBrowserSource.Size = New System.Drawing.Size(648, 298)
        Me.txtBrowserSource.TabIndex = 2
        Me.txtBrowserSource.Text = ""
        Me.txtBrowserSource.WordWrap = False
        '
        'PanelBottomRightTop
        '
        Me.PanelBottomRightTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserFileSave)
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserPreview)
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserSource)
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserStop)
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserRefresh)
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserForward)
        Me.PanelBottomRightTop.Controls.Add(Me.cmdBrowserBack)
        Me.PanelBottomRightTop.Controls.Add(Me.Label5)
        Me.PanelBottomRightTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBottomRightTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelBottomRightTop.Name = "PanelBottomRightTop"
        Me.PanelBottomRightTop.Size = New System.Drawing.Size(652, 28)
        Me.PanelBottomRightTop.TabIndex = 1
        '
        'cmdBrowserFileSave
        '
        Me.cmdBrowserFileSave.Image = CType(resources.GetObject("cmdBrowserFileSave.Image"), System.Drawing.Image)
        Me.cmdBrowserFileSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserFileSave.Location = New System.Drawing.Point(301, 1)
        Me.cmdBrowserFileSave.Name = "cmdBrowserFileSave"
        Me.cmdBrowserFileSave.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserFileSave.TabIndex = 8
        Me.cmdBrowserFileSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserFileSave, "Save Source Code")
        '
        'cmdBrowserPreview
        '
        Me.cmdBrowserPreview.Image = CType(resources.GetObject("cmdBrowserPreview.Image"), System.Drawing.Image)
        Me.cmdBrowserPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserPreview.Location = New System.Drawing.Point(112, 1)
        Me.cmdBrowserPreview.Name = "cmdBrowserPreview"
        Me.cmdBrowserPreview.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserPreview.TabIndex = 7
        Me.cmdBrowserPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserPreview, "View in Browser")
        '
        'cmdBrowserSource
        '
        Me.cmdBrowserSource.Image = CType(resources.GetObject("cmdBrowserSource.Image"), System.Drawing.Image)
        Me.cmdBrowserSource.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserSource.Location = New System.Drawing.Point(139, 1)
        Me.cmdBrowserSource.Name = "cmdBrowserSource"
        Me.cmdBrowserSource.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserSource.TabIndex = 6
        Me.cmdBrowserSource.Tag = ""
        Me.cmdBrowserSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserSource, "View Source Code")
        '
        'cmdBrowserStop
        '
        Me.cmdBrowserStop.Image = CType(resources.GetObject("cmdBrowserStop.Image"), System.Drawing.Image)
        Me.cmdBrowserStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserStop.Location = New System.Drawing.Point(261, 1)
        Me.cmdBrowserStop.Name = "cmdBrowserStop"
        Me.cmdBrowserStop.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserStop.TabIndex = 5
        Me.cmdBrowserStop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserStop, "Stop")
        '
        'cmdBrowserRefresh
        '
        Me.cmdBrowserRefresh.Image = CType(resources.GetObject("cmdBrowserRefresh.Image"), System.Drawing.Image)
        Me.cmdBrowserRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserRefresh.Location = New System.Drawing.Point(234, 1)
        Me.cmdBrowserRefresh.Name = "cmdBrowserRefresh"
        Me.cmdBrowserRefresh.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserRefresh.TabIndex = 4
        Me.cmdBrowserRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserRefresh, "Refresh")
        '
        'cmdBrowserForward
        '
        Me.cmdBrowserForward.Image = CType(resources.GetObject("cmdBrowserForward.Image"), System.Drawing.Image)
        Me.cmdBrowserForward.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserForward.Location = New System.Drawing.Point(207, 1)
        Me.cmdBrowserForward.Name = "cmdBrowserForward"
        Me.cmdBrowserForward.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserForward.TabIndex = 3
        Me.cmdBrowserForward.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserForward, "Forward")
        '
        'cmdBrowserBack
        '
        Me.cmdBrowserBack.Image = CType(resources.GetObject("cmdBrowserBack.Image"), System.Drawing.Image)
        Me.cmdBrowserBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserBack.Location = New System.Drawing.Point(180, 1)
        Me.cmdBrowserBack.Name = "cmdBrowserBack"
        Me.cmdBrowserBack.Size = New System.Drawing.Size(27, 23)
        Me.cmdBrowserBack.TabIndex = 2
        Me.cmdBrowserBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpTooltips.SetToolTip(Me.cmdBrowserBack, "Back")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(6, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 23)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Browser Preview"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgFileSave
        '
        Me.dlgFileSave.DefaultExt = "htm"
        Me.dlgFileSave.Filter = "HTML Files|*.htm;*.html|Text File|*.txt|All Files|*.*"
        Me.dlgFileSave.Title = "Save File"
        '
        'tmrLinkRetry
        '
        Me.tmrLinkRetry.Interval = 10000
        '
        'hlpHelp
        '
        Me.hlpHelp.HelpNamespace = "C:\Program Files\SybeFen - SiteScan XP\sscan.chm"
        '
        'mnuHelpWeb
        '
        Me.mnuHelpWeb.Index = 3
        Me.mnuHelpWeb.Text = "&Website..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(936, 593)
        Me.Controls.Add(Me.PanelBottomRight)
        Me.Controls.Add(Me.splitterVert)
        Me.Controls.Add(Me.PanelBottomLeft)
        Me.Controls.Add(Me.splitterHorz)
        Me.Controls.Add(Me.panelMiddle)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PanelFooter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Name = "frmMain"
        Me.hlpHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SybeFen - SiteScan XP"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.stbPanelOperation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbPanelStarted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbPanelElapsed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbPanelBroken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbPanelProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnMaxURLs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTop.ResumeLayout(False)
        Me.PanelTopCentre.ResumeLayout(False)
        Me.PanelTopRight.ResumeLayout(False)
        Me.PanelTopLeft.ResumeLayout(False)
        Me.panelMiddle.ResumeLayout(False)
        Me.PanelMiddleLeft.ResumeLayout(False)
        Me.PanelMiddleLeftBottom.ResumeLayout(False)
        Me.PanelMiddleLeftTop.ResumeLayout(False)
        Me.PanelFooter.ResumeLayout(False)
        Me.panelFooterLeft.ResumeLayout(False)
        Me.PanelFooterRight.ResumeLayout(False)
        Me.PanelBottomLeft.ResumeLayout(False)
        Me.PanelBottomLeftBottom.ResumeLayout(False)
        Me.PanelBottomLeftTop.ResumeLayout(False)
        Me.PanelBottomRight.ResumeLayout(False)
        Me.PanelBottomRightBottom.ResumeLayout(False)
        CType(Me.webBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottomRightTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
