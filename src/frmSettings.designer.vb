<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSettings))
		Me.tgbSettings = New System.Windows.Forms.TabControl
		Me.tabGeneral = New System.Windows.Forms.TabPage
		Me.Panel6 = New System.Windows.Forms.Panel
		Me.Label3 = New System.Windows.Forms.Label
		Me.PictureBox4 = New System.Windows.Forms.PictureBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.lstGeneralSettings = New System.Windows.Forms.CheckedListBox
		Me.tabHighlights = New System.Windows.Forms.TabPage
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.Label18 = New System.Windows.Forms.Label
		Me.PictureBox7 = New System.Windows.Forms.PictureBox
		Me.Label19 = New System.Windows.Forms.Label
		Me.lblColorImage = New System.Windows.Forms.PictureBox
		Me.lblColorLink = New System.Windows.Forms.Label
		Me.txtColorImage = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.cmdColorImage = New System.Windows.Forms.Button
		Me.txtColorLink = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.cmdColorLink = New System.Windows.Forms.Button
		Me.tabProtocols = New System.Windows.Forms.TabPage
		Me.Panel3 = New System.Windows.Forms.Panel
		Me.Label7 = New System.Windows.Forms.Label
		Me.PictureBox5 = New System.Windows.Forms.PictureBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.txtSpiderProtocols = New System.Windows.Forms.TextBox
		Me.tabFileTypes = New System.Windows.Forms.TabPage
		Me.Panel4 = New System.Windows.Forms.Panel
		Me.Label9 = New System.Windows.Forms.Label
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.txtSpiderExtensions = New System.Windows.Forms.TextBox
		Me.tabSites = New System.Windows.Forms.TabPage
		Me.Panel5 = New System.Windows.Forms.Panel
		Me.Label1 = New System.Windows.Forms.Label
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.chkAutoAddSiteURL = New System.Windows.Forms.CheckBox
		Me.txtSpiderSiteURLs = New System.Windows.Forms.TextBox
		Me.tabPaths = New System.Windows.Forms.TabPage
		Me.txtPathSource = New System.Windows.Forms.TextBox
		Me.cmdBrowseFolderSource = New System.Windows.Forms.Button
		Me.Label21 = New System.Windows.Forms.Label
		Me.txtPathResults = New System.Windows.Forms.TextBox
		Me.Label20 = New System.Windows.Forms.Label
		Me.cmdBrowseFolderResults = New System.Windows.Forms.Button
		Me.Panel7 = New System.Windows.Forms.Panel
		Me.Label5 = New System.Windows.Forms.Label
		Me.PictureBox3 = New System.Windows.Forms.PictureBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.tabRegister = New System.Windows.Forms.TabPage
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Label13 = New System.Windows.Forms.Label
		Me.PictureBox6 = New System.Windows.Forms.PictureBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.cmdRegister = New System.Windows.Forms.Button
		Me.Label17 = New System.Windows.Forms.Label
		Me.txtLicenseKey = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.lbLinkRegister = New System.Windows.Forms.LinkLabel
		Me.Label15 = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.dlgColor = New System.Windows.Forms.ColorDialog
		Me.dlgFolderBrowse = New System.Windows.Forms.FolderBrowserDialog
		Me.tgbSettings.SuspendLayout()
		Me.tabGeneral.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.tabHighlights.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.tabProtocols.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.tabFileTypes.SuspendLayout()
		Me.Panel4.SuspendLayout()
		Me.tabSites.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.tabPaths.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.tabRegister.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'tgbSettings
		'
		Me.tgbSettings.Controls.Add(Me.tabGeneral)
		Me.tgbSettings.Controls.Add(Me.tabHighlights)
		Me.tgbSettings.Controls.Add(Me.tabFileTypes)
		Me.tgbSettings.Controls.Add(Me.tabProtocols)
		Me.tgbSettings.Controls.Add(Me.tabSites)
		Me.tgbSettings.Controls.Add(Me.tabPaths)
		Me.tgbSettings.Controls.Add(Me.tabRegister)
		Me.tgbSettings.Location = New System.Drawing.Point(8, 8)
		Me.tgbSettings.Name = "tgbSettings"
		Me.tgbSettings.SelectedIndex = 0
		Me.tgbSettings.Size = New System.Drawing.Size(496, 248)
		Me.tgbSettings.TabIndex = 0
		'
		'tabGeneral
		'
		Me.tabGeneral.Controls.Add(Me.Panel6)
		Me.tabGeneral.Controls.Add(Me.lstGeneralSettings)
		Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
		Me.tabGeneral.Name = "tabGeneral"
		Me.tabGeneral.Size = New System.Drawing.Size(488, 222)
		Me.tabGeneral.TabIndex = 0
		Me.tabGeneral.Text = "General"
		'
		'Panel6
		'
		Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel6.Controls.Add(Me.Label3)
		Me.Panel6.Controls.Add(Me.PictureBox4)
		Me.Panel6.Controls.Add(Me.Label4)
		Me.Panel6.Location = New System.Drawing.Point(8, 8)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Size = New System.Drawing.Size(472, 64)
		Me.Panel6.TabIndex = 30
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(64, 8)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(184, 16)
		Me.Label3.TabIndex = 19
		Me.Label3.Text = "General Settings"
		'
		'PictureBox4
		'
		Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
		Me.PictureBox4.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox4.Name = "PictureBox4"
		Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox4.TabIndex = 16
		Me.PictureBox4.TabStop = False
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label4.Location = New System.Drawing.Point(64, 27)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(400, 30)
		Me.Label4.TabIndex = 18
		Me.Label4.Text = "Use the following settings to fine-tune SiteScan for your needs. Changes will af" & _
		"fect future scan results only."
		'
		'lstGeneralSettings
		'
		Me.lstGeneralSettings.CheckOnClick = True
		Me.lstGeneralSettings.Items.AddRange(New Object() {"Automatically save results when finished? (date/time will be appended to filename)", "Beep when a broken link is detected?", "If unable to connect to URL: Pause scan and prompt to continue?", "If unable to connect to URL: Wait 10 seconds and retry?"})
		Me.lstGeneralSettings.Location = New System.Drawing.Point(8, 80)
		Me.lstGeneralSettings.Name = "lstGeneralSettings"
		Me.lstGeneralSettings.Size = New System.Drawing.Size(472, 124)
		Me.lstGeneralSettings.TabIndex = 11
		'
		'tabHighlights
		'
		Me.tabHighlights.Controls.Add(Me.Panel2)
		Me.tabHighlights.Controls.Add(Me.lblColorImage)
		Me.tabHighlights.Controls.Add(Me.lblColorLink)
		Me.tabHighlights.Controls.Add(Me.txtColorImage)
		Me.tabHighlights.Controls.Add(Me.Label12)
		Me.tabHighlights.Controls.Add(Me.cmdColorImage)
		Me.tabHighlights.Controls.Add(Me.txtColorLink)
		Me.tabHighlights.Controls.Add(Me.Label11)
		Me.tabHighlights.Controls.Add(Me.cmdColorLink)
		Me.tabHighlights.Location = New System.Drawing.Point(4, 22)
		Me.tabHighlights.Name = "tabHighlights"
		Me.tabHighlights.Size = New System.Drawing.Size(488, 222)
		Me.tabHighlights.TabIndex = 4
		Me.tabHighlights.Text = "Highlights"
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel2.Controls.Add(Me.Label18)
		Me.Panel2.Controls.Add(Me.PictureBox7)
		Me.Panel2.Controls.Add(Me.Label19)
		Me.Panel2.Location = New System.Drawing.Point(8, 8)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(472, 64)
		Me.Panel2.TabIndex = 26
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.Color.Transparent
		Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.Location = New System.Drawing.Point(64, 8)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(184, 16)
		Me.Label18.TabIndex = 19
		Me.Label18.Text = "Page Analysis Highlights"
		'
		'PictureBox7
		'
		Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
		Me.PictureBox7.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox7.Name = "PictureBox7"
		Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox7.TabIndex = 16
		Me.PictureBox7.TabStop = False
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.Color.Transparent
		Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label19.Location = New System.Drawing.Point(64, 27)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(400, 30)
		Me.Label19.TabIndex = 18
		Me.Label19.Text = "Select the colors to use when highlighting links and images in the browser previe" & _
		"w window."
		'
		'lblColorImage
		'
		Me.lblColorImage.BackColor = System.Drawing.Color.White
		Me.lblColorImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblColorImage.Image = CType(resources.GetObject("lblColorImage.Image"), System.Drawing.Image)
		Me.lblColorImage.Location = New System.Drawing.Point(317, 138)
		Me.lblColorImage.Name = "lblColorImage"
		Me.lblColorImage.Size = New System.Drawing.Size(94, 56)
		Me.lblColorImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.lblColorImage.TabIndex = 24
		Me.lblColorImage.TabStop = False
		'
		'lblColorLink
		'
		Me.lblColorLink.BackColor = System.Drawing.Color.White
		Me.lblColorLink.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblColorLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColorLink.ForeColor = System.Drawing.Color.Blue
		Me.lblColorLink.Location = New System.Drawing.Point(317, 96)
		Me.lblColorLink.Name = "lblColorLink"
		Me.lblColorLink.Size = New System.Drawing.Size(94, 20)
		Me.lblColorLink.TabIndex = 22
		Me.lblColorLink.Text = "Link Text"
		Me.lblColorLink.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'txtColorImage
		'
		Me.txtColorImage.Location = New System.Drawing.Point(152, 138)
		Me.txtColorImage.Name = "txtColorImage"
		Me.txtColorImage.TabIndex = 21
		Me.txtColorImage.Text = ""
		'
		'Label12
		'
		Me.Label12.Location = New System.Drawing.Point(24, 138)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(136, 16)
		Me.Label12.TabIndex = 20
		Me.Label12.Text = "Image Highlight Color:"
		'
		'cmdColorImage
		'
		Me.cmdColorImage.Location = New System.Drawing.Point(264, 138)
		Me.cmdColorImage.Name = "cmdColorImage"
		Me.cmdColorImage.Size = New System.Drawing.Size(22, 20)
		Me.cmdColorImage.TabIndex = 19
		Me.cmdColorImage.Text = "..."
		'
		'txtColorLink
		'
		Me.txtColorLink.Location = New System.Drawing.Point(152, 96)
		Me.txtColorLink.Name = "txtColorLink"
		Me.txtColorLink.TabIndex = 18
		Me.txtColorLink.Text = ""
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(24, 98)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(136, 16)
		Me.Label11.TabIndex = 17
		Me.Label11.Text = "Hyperlink Highlight Color:"
		'
		'cmdColorLink
		'
		Me.cmdColorLink.Location = New System.Drawing.Point(264, 96)
		Me.cmdColorLink.Name = "cmdColorLink"
		Me.cmdColorLink.Size = New System.Drawing.Size(22, 20)
		Me.cmdColorLink.TabIndex = 16
		Me.cmdColorLink.Text = "..."
		'
		'tabProtocols
		'
		Me.tabProtocols.Controls.Add(Me.Panel3)
		Me.tabProtocols.Controls.Add(Me.txtSpiderProtocols)
		Me.tabProtocols.Location = New System.Drawing.Point(4, 22)
		Me.tabProtocols.Name = "tabProtocols"
		Me.tabProtocols.Size = New System.Drawing.Size(488, 222)
		Me.tabProtocols.TabIndex = 2
		Me.tabProtocols.Text = "Protocols"
		'
		'Panel3
		'
		Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel3.Controls.Add(Me.Label7)
		Me.Panel3.Controls.Add(Me.PictureBox5)
		Me.Panel3.Controls.Add(Me.Label8)
		Me.Panel3.Location = New System.Drawing.Point(8, 8)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(472, 64)
		Me.Panel3.TabIndex = 27
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Location = New System.Drawing.Point(64, 8)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(184, 16)
		Me.Label7.TabIndex = 19
		Me.Label7.Text = "Protocols to Scan"
		'
		'PictureBox5
		'
		Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
		Me.PictureBox5.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox5.Name = "PictureBox5"
		Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox5.TabIndex = 16
		Me.PictureBox5.TabStop = False
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label8.Location = New System.Drawing.Point(64, 27)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(400, 30)
		Me.Label8.TabIndex = 18
		Me.Label8.Text = "SiteScan will follow and analyse web pages linked to using the protocols below. L" & _
		"ist each protocol to follow on a new line."
		'
		'txtSpiderProtocols
		'
		Me.txtSpiderProtocols.Location = New System.Drawing.Point(8, 80)
		Me.txtSpiderProtocols.Multiline = True
		Me.txtSpiderProtocols.Name = "txtSpiderProtocols"
		Me.txtSpiderProtocols.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSpiderProtocols.Size = New System.Drawing.Size(472, 128)
		Me.txtSpiderProtocols.TabIndex = 3
		Me.txtSpiderProtocols.Text = ""
		'
		'tabFileTypes
		'
		Me.tabFileTypes.Controls.Add(Me.Panel4)
		Me.tabFileTypes.Controls.Add(Me.txtSpiderExtensions)
		Me.tabFileTypes.Location = New System.Drawing.Point(4, 22)
		Me.tabFileTypes.Name = "tabFileTypes"
		Me.tabFileTypes.Size = New System.Drawing.Size(488, 222)
		Me.tabFileTypes.TabIndex = 1
		Me.tabFileTypes.Text = "File Types"
		'
		'Panel4
		'
		Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel4.Controls.Add(Me.Label9)
		Me.Panel4.Controls.Add(Me.PictureBox2)
		Me.Panel4.Controls.Add(Me.Label10)
		Me.Panel4.Location = New System.Drawing.Point(8, 8)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(472, 64)
		Me.Panel4.TabIndex = 28
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.Color.Transparent
		Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(64, 8)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(184, 16)
		Me.Label9.TabIndex = 19
		Me.Label9.Text = "File Types to Scan for Links"
		'
		'PictureBox2
		'
		Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox2.TabIndex = 16
		Me.PictureBox2.TabStop = False
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.Transparent
		Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label10.Location = New System.Drawing.Point(64, 27)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(400, 30)
		Me.Label10.TabIndex = 18
		Me.Label10.Text = "List the file types you want Sitescan to analyse for hyperlinks. Enter each file " & _
		"type on a new line."
		'
		'txtSpiderExtensions
		'
		Me.txtSpiderExtensions.Location = New System.Drawing.Point(8, 80)
		Me.txtSpiderExtensions.Multiline = True
		Me.txtSpiderExtensions.Name = "txtSpiderExtensions"
		Me.txtSpiderExtensions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSpiderExtensions.Size = New System.Drawing.Size(472, 128)
		Me.txtSpiderExtensions.TabIndex = 0
		Me.txtSpiderExtensions.Text = ""
		'
		'tabSites
		'
		Me.tabSites.Controls.Add(Me.Panel5)
		Me.tabSites.Controls.Add(Me.chkAutoAddSiteURL)
		Me.tabSites.Controls.Add(Me.txtSpiderSiteURLs)
		Me.tabSites.Location = New System.Drawing.Point(4, 22)
		Me.tabSites.Name = "tabSites"
		Me.tabSites.Size = New System.Drawing.Size(488, 222)
		Me.tabSites.TabIndex = 3
		Me.tabSites.Text = "Sites"
		'
		'Panel5
		'
		Me.Panel5.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel5.Controls.Add(Me.Label1)
		Me.Panel5.Controls.Add(Me.PictureBox1)
		Me.Panel5.Controls.Add(Me.Label2)
		Me.Panel5.Location = New System.Drawing.Point(8, 8)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(472, 64)
		Me.Panel5.TabIndex = 29
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(64, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(184, 16)
		Me.Label1.TabIndex = 19
		Me.Label1.Text = "Frequently Scanned Sites"
		'
		'PictureBox1
		'
		Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox1.TabIndex = 16
		Me.PictureBox1.TabStop = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label2.Location = New System.Drawing.Point(64, 27)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(400, 30)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "The list of sites below will always appear in the web site address dropdown list." & _
		" Enter each site on a new line."
		'
		'chkAutoAddSiteURL
		'
		Me.chkAutoAddSiteURL.Location = New System.Drawing.Point(8, 200)
		Me.chkAutoAddSiteURL.Name = "chkAutoAddSiteURL"
		Me.chkAutoAddSiteURL.Size = New System.Drawing.Size(232, 16)
		Me.chkAutoAddSiteURL.TabIndex = 13
		Me.chkAutoAddSiteURL.Text = "Automatically add sites I scan to this list?"
		'
		'txtSpiderSiteURLs
		'
		Me.txtSpiderSiteURLs.Location = New System.Drawing.Point(8, 80)
		Me.txtSpiderSiteURLs.Multiline = True
		Me.txtSpiderSiteURLs.Name = "txtSpiderSiteURLs"
		Me.txtSpiderSiteURLs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSpiderSiteURLs.Size = New System.Drawing.Size(472, 112)
		Me.txtSpiderSiteURLs.TabIndex = 7
		Me.txtSpiderSiteURLs.Text = ""
		'
		'tabPaths
		'
		Me.tabPaths.Controls.Add(Me.txtPathSource)
		Me.tabPaths.Controls.Add(Me.cmdBrowseFolderSource)
		Me.tabPaths.Controls.Add(Me.Label21)
		Me.tabPaths.Controls.Add(Me.txtPathResults)
		Me.tabPaths.Controls.Add(Me.Label20)
		Me.tabPaths.Controls.Add(Me.cmdBrowseFolderResults)
		Me.tabPaths.Controls.Add(Me.Panel7)
		Me.tabPaths.Location = New System.Drawing.Point(4, 22)
		Me.tabPaths.Name = "tabPaths"
		Me.tabPaths.Size = New System.Drawing.Size(488, 222)
		Me.tabPaths.TabIndex = 6
		Me.tabPaths.Text = "Paths"
		'
		'txtPathSource
		'
		Me.txtPathSource.Location = New System.Drawing.Point(120, 120)
		Me.txtPathSource.Name = "txtPathSource"
		Me.txtPathSource.Size = New System.Drawing.Size(328, 20)
		Me.txtPathSource.TabIndex = 36
		Me.txtPathSource.Text = ""
		'
		'cmdBrowseFolderSource
		'
		Me.cmdBrowseFolderSource.Location = New System.Drawing.Point(456, 120)
		Me.cmdBrowseFolderSource.Name = "cmdBrowseFolderSource"
		Me.cmdBrowseFolderSource.Size = New System.Drawing.Size(22, 20)
		Me.cmdBrowseFolderSource.TabIndex = 35
		Me.cmdBrowseFolderSource.Text = "..."
		'
		'Label21
		'
		Me.Label21.Location = New System.Drawing.Point(16, 122)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(104, 16)
		Me.Label21.TabIndex = 34
		Me.Label21.Text = "Source Code Path:"
		'
		'txtPathResults
		'
		Me.txtPathResults.Location = New System.Drawing.Point(120, 85)
		Me.txtPathResults.Name = "txtPathResults"
		Me.txtPathResults.Size = New System.Drawing.Size(328, 20)
		Me.txtPathResults.TabIndex = 33
		Me.txtPathResults.Text = ""
		'
		'Label20
		'
		Me.Label20.Location = New System.Drawing.Point(16, 88)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(72, 16)
		Me.Label20.TabIndex = 32
		Me.Label20.Text = "Results Path:"
		'
		'cmdBrowseFolderResults
		'
		Me.cmdBrowseFolderResults.Location = New System.Drawing.Point(456, 85)
		Me.cmdBrowseFolderResults.Name = "cmdBrowseFolderResults"
		Me.cmdBrowseFolderResults.Size = New System.Drawing.Size(22, 20)
		Me.cmdBrowseFolderResults.TabIndex = 31
		Me.cmdBrowseFolderResults.Text = "..."
		'
		'Panel7
		'
		Me.Panel7.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel7.Controls.Add(Me.Label5)
		Me.Panel7.Controls.Add(Me.PictureBox3)
		Me.Panel7.Controls.Add(Me.Label6)
		Me.Panel7.Location = New System.Drawing.Point(8, 8)
		Me.Panel7.Name = "Panel7"
		Me.Panel7.Size = New System.Drawing.Size(472, 64)
		Me.Panel7.TabIndex = 30
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(64, 8)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(184, 16)
		Me.Label5.TabIndex = 19
		Me.Label5.Text = "Paths for Loading && Saving Files"
		'
		'PictureBox3
		'
		Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
		Me.PictureBox3.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox3.Name = "PictureBox3"
		Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox3.TabIndex = 16
		Me.PictureBox3.TabStop = False
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label6.Location = New System.Drawing.Point(64, 27)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(400, 30)
		Me.Label6.TabIndex = 18
		Me.Label6.Text = "Please select the default paths to use when saving results or amended source code" & _
		"."
		'
		'tabRegister
		'
		Me.tabRegister.Controls.Add(Me.Panel1)
		Me.tabRegister.Controls.Add(Me.cmdRegister)
		Me.tabRegister.Controls.Add(Me.Label17)
		Me.tabRegister.Controls.Add(Me.txtLicenseKey)
		Me.tabRegister.Controls.Add(Me.Label16)
		Me.tabRegister.Controls.Add(Me.lbLinkRegister)
		Me.tabRegister.Controls.Add(Me.Label15)
		Me.tabRegister.Location = New System.Drawing.Point(4, 22)
		Me.tabRegister.Name = "tabRegister"
		Me.tabRegister.Size = New System.Drawing.Size(488, 222)
		Me.tabRegister.TabIndex = 5
		Me.tabRegister.Text = "Register"
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel1.Controls.Add(Me.Label13)
		Me.Panel1.Controls.Add(Me.PictureBox6)
		Me.Panel1.Controls.Add(Me.Label14)
		Me.Panel1.Location = New System.Drawing.Point(8, 8)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(472, 64)
		Me.Panel1.TabIndex = 25
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.Location = New System.Drawing.Point(64, 8)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(184, 16)
		Me.Label13.TabIndex = 19
		Me.Label13.Text = "Register your copy of SiteScan"
		'
		'PictureBox6
		'
		Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
		Me.PictureBox6.Location = New System.Drawing.Point(8, 7)
		Me.PictureBox6.Name = "PictureBox6"
		Me.PictureBox6.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox6.TabIndex = 16
		Me.PictureBox6.TabStop = False
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.Color.Transparent
		Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label14.Location = New System.Drawing.Point(64, 27)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(400, 30)
		Me.Label14.TabIndex = 18
		Me.Label14.Text = "Registering your copy of SiteScan removes the 10-day trial limitation and entitle" & _
		"s you to free upgrades for the life of the product. "
		'
		'cmdRegister
		'
		Me.cmdRegister.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdRegister.Location = New System.Drawing.Point(400, 154)
		Me.cmdRegister.Name = "cmdRegister"
		Me.cmdRegister.TabIndex = 24
		Me.cmdRegister.Text = "&Register"
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.Location = New System.Drawing.Point(72, 157)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(99, 16)
		Me.Label17.TabIndex = 23
		Me.Label17.Text = "Enter License Key:"
		'
		'txtLicenseKey
		'
		Me.txtLicenseKey.Location = New System.Drawing.Point(179, 154)
		Me.txtLicenseKey.MaxLength = 19
		Me.txtLicenseKey.Name = "txtLicenseKey"
		Me.txtLicenseKey.Size = New System.Drawing.Size(205, 20)
		Me.txtLicenseKey.TabIndex = 22
		Me.txtLicenseKey.Text = ""
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.Location = New System.Drawing.Point(16, 157)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(41, 16)
		Me.Label16.TabIndex = 21
		Me.Label16.Text = "Step 2:"
		'
		'lbLinkRegister
		'
		Me.lbLinkRegister.AutoSize = True
		Me.lbLinkRegister.Location = New System.Drawing.Point(75, 111)
		Me.lbLinkRegister.Name = "lbLinkRegister"
		Me.lbLinkRegister.Size = New System.Drawing.Size(306, 16)
		Me.lbLinkRegister.TabIndex = 20
		Me.lbLinkRegister.TabStop = True
		Me.lbLinkRegister.Text = "Click here to register SiteScan and obtain your license key..."
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.Location = New System.Drawing.Point(16, 110)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(41, 16)
		Me.Label15.TabIndex = 19
		Me.Label15.Text = "Step 1:"
		'
		'cmdOK
		'
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOK.Location = New System.Drawing.Point(336, 267)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.TabIndex = 1
		Me.cmdOK.Text = "&OK"
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancel.Location = New System.Drawing.Point(428, 267)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.TabIndex = 2
		Me.cmdCancel.Text = "&Cancel"
		'
		'dlgColor
		'
		Me.dlgColor.AnyColor = True
		'
		'frmSettings
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(512, 302)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.tgbSettings)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSettings"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "SiteScan XP Preferences & Registration"
		Me.tgbSettings.ResumeLayout(False)
		Me.tabGeneral.ResumeLayout(False)
		Me.Panel6.ResumeLayout(False)
		Me.tabHighlights.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.tabProtocols.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.tabFileTypes.ResumeLayout(False)
		Me.Panel4.ResumeLayout(False)
		Me.tabSites.ResumeLayout(False)
		Me.Panel5.ResumeLayout(False)
		Me.tabPaths.ResumeLayout(False)
		Me.Panel7.ResumeLayout(False)
		Me.tabRegister.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents tgbSettings As System.Windows.Forms.TabControl
	Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
	Friend WithEvents txtSpiderExtensions As System.Windows.Forms.TextBox
	Friend WithEvents tabFileTypes As System.Windows.Forms.TabPage
	Friend WithEvents tabProtocols As System.Windows.Forms.TabPage
	Friend WithEvents txtSpiderProtocols As System.Windows.Forms.TextBox
	Friend WithEvents lstGeneralSettings As System.Windows.Forms.CheckedListBox
	Friend WithEvents tabSites As System.Windows.Forms.TabPage
	Friend WithEvents txtSpiderSiteURLs As System.Windows.Forms.TextBox
	Friend WithEvents chkAutoAddSiteURL As System.Windows.Forms.CheckBox
	Friend WithEvents tabHighlights As System.Windows.Forms.TabPage
	Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents cmdColorLink As System.Windows.Forms.Button
	Friend WithEvents txtColorLink As System.Windows.Forms.TextBox
	Friend WithEvents txtColorImage As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents cmdColorImage As System.Windows.Forms.Button
	Friend WithEvents lblColorLink As System.Windows.Forms.Label
	Friend WithEvents lblColorImage As System.Windows.Forms.PictureBox
	Friend WithEvents tabRegister As System.Windows.Forms.TabPage
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lbLinkRegister As System.Windows.Forms.LinkLabel
	Friend WithEvents cmdRegister As System.Windows.Forms.Button
	Friend WithEvents txtLicenseKey As System.Windows.Forms.TextBox
	Friend WithEvents tabPaths As System.Windows.Forms.TabPage
	Friend WithEvents Panel7 As System.Windows.Forms.Panel
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtPathResults As System.Windows.Forms.TextBox
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents txtPathSource As System.Windows.Forms.TextBox
	Friend WithEvents dlgFolderBrowse As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents cmdBrowseFolderSource As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseFolderResults As System.Windows.Forms.Button
#End Region
End Class
