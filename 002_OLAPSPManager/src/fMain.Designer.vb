<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.frameURL = New System.Windows.Forms.GroupBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.ComboBox()
        Me.cmdFavorites = New System.Windows.Forms.Button()
        Me.cmdLoadURL = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pLeft = New System.Windows.Forms.Panel()
        Me.tvSites = New System.Windows.Forms.TreeView()
        Me.ilTree = New System.Windows.Forms.ImageList(Me.components)
        Me.lblLists = New System.Windows.Forms.Label()
        Me.pFields = New System.Windows.Forms.Panel()
        Me.imgField = New System.Windows.Forms.PictureBox()
        Me.pFieldsProgress = New System.Windows.Forms.Label()
        Me.pRight = New System.Windows.Forms.Panel()
        Me.tbFPS = New System.Windows.Forms.ToolStrip()
        Me.btnNewHierarchy = New System.Windows.Forms.ToolStripButton()
        Me.btnNewCalculatedField = New System.Windows.Forms.ToolStripButton()
        Me.btnRunStatistics = New System.Windows.Forms.ToolStripButton()
        Me.btnExportToDatabase = New System.Windows.Forms.ToolStripButton()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.lblFPS = New System.Windows.Forms.Label()
        Me.menuHelp = New System.Windows.Forms.MenuStrip()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoDemonsrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseALicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.VisitProductWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutThisProductToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sb = New System.Windows.Forms.StatusStrip()
        Me.Site = New System.Windows.Forms.ToolStripStatusLabel()
        Me.List = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Fields = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pWait = New System.Windows.Forms.Panel()
        Me.pWaitProgress = New System.Windows.Forms.Panel()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.lblProgressMain = New System.Windows.Forms.Label()
        Me.imgWait = New System.Windows.Forms.PictureBox()
        Me.dialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.fps = New AxFPUSpreadADO.AxfpSpread()
        Me.AxfpSpread1 = New AxFPUSpreadADO.AxfpSpread()
        Me.frameURL.SuspendLayout()
        Me.pLeft.SuspendLayout()
        Me.pFields.SuspendLayout()
        CType(Me.imgField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pRight.SuspendLayout()
        Me.tbFPS.SuspendLayout()
        Me.menuHelp.SuspendLayout()
        Me.sb.SuspendLayout()
        Me.pWait.SuspendLayout()
        Me.pWaitProgress.SuspendLayout()
        CType(Me.imgWait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxfpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frameURL
        '
        Me.frameURL.Controls.Add(Me.lblWarning)
        Me.frameURL.Controls.Add(Me.txtURL)
        Me.frameURL.Controls.Add(Me.cmdFavorites)
        Me.frameURL.Controls.Add(Me.cmdLoadURL)
        Me.frameURL.Controls.Add(Me.Label1)
        Me.frameURL.Location = New System.Drawing.Point(3, 27)
        Me.frameURL.Name = "frameURL"
        Me.frameURL.Size = New System.Drawing.Size(724, 62)
        Me.frameURL.TabIndex = 1
        Me.frameURL.TabStop = False
        Me.frameURL.Text = "Load SharePoint Site or List"
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(81, 41)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(437, 17)
        Me.lblWarning.TabIndex = 6
        '
        'txtURL
        '
        Me.txtURL.FormattingEnabled = True
        Me.txtURL.Location = New System.Drawing.Point(79, 17)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(439, 21)
        Me.txtURL.TabIndex = 5
        '
        'cmdFavorites
        '
        Me.cmdFavorites.Location = New System.Drawing.Point(601, 17)
        Me.cmdFavorites.Name = "cmdFavorites"
        Me.cmdFavorites.Size = New System.Drawing.Size(71, 26)
        Me.cmdFavorites.TabIndex = 3
        Me.cmdFavorites.Text = "Favorite"
        Me.cmdFavorites.UseVisualStyleBackColor = True
        '
        'cmdLoadURL
        '
        Me.cmdLoadURL.Location = New System.Drawing.Point(524, 17)
        Me.cmdLoadURL.Name = "cmdLoadURL"
        Me.cmdLoadURL.Size = New System.Drawing.Size(71, 26)
        Me.cmdLoadURL.TabIndex = 2
        Me.cmdLoadURL.Text = "Retrieve"
        Me.cmdLoadURL.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter URL"
        '
        'pLeft
        '
        Me.pLeft.Controls.Add(Me.tvSites)
        Me.pLeft.Location = New System.Drawing.Point(3, 117)
        Me.pLeft.Name = "pLeft"
        Me.pLeft.Size = New System.Drawing.Size(243, 429)
        Me.pLeft.TabIndex = 2
        '
        'tvSites
        '
        Me.tvSites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSites.ImageIndex = 1
        Me.tvSites.ImageList = Me.ilTree
        Me.tvSites.Location = New System.Drawing.Point(0, 0)
        Me.tvSites.Name = "tvSites"
        Me.tvSites.SelectedImageIndex = 2
        Me.tvSites.Size = New System.Drawing.Size(243, 429)
        Me.tvSites.TabIndex = 1
        '
        'ilTree
        '
        Me.ilTree.ImageStream = CType(resources.GetObject("ilTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ilTree.Images.SetKeyName(0, "site")
        Me.ilTree.Images.SetKeyName(1, "list")
        Me.ilTree.Images.SetKeyName(2, "listActive")
        '
        'lblLists
        '
        Me.lblLists.AutoSize = True
        Me.lblLists.Location = New System.Drawing.Point(0, 92)
        Me.lblLists.Name = "lblLists"
        Me.lblLists.Size = New System.Drawing.Size(107, 13)
        Me.lblLists.TabIndex = 0
        Me.lblLists.Text = "Available lists in sites"
        '
        'pFields
        '
        Me.pFields.BackColor = System.Drawing.SystemColors.Window
        Me.pFields.Controls.Add(Me.imgField)
        Me.pFields.Controls.Add(Me.pFieldsProgress)
        Me.pFields.Location = New System.Drawing.Point(278, 387)
        Me.pFields.Name = "pFields"
        Me.pFields.Size = New System.Drawing.Size(454, 189)
        Me.pFields.TabIndex = 3
        '
        'imgField
        '
        Me.imgField.Image = CType(resources.GetObject("imgField.Image"), System.Drawing.Image)
        Me.imgField.Location = New System.Drawing.Point(40, 46)
        Me.imgField.Name = "imgField"
        Me.imgField.Size = New System.Drawing.Size(495, 495)
        Me.imgField.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgField.TabIndex = 1
        Me.imgField.TabStop = False
        '
        'pFieldsProgress
        '
        Me.pFieldsProgress.AutoSize = True
        Me.pFieldsProgress.Location = New System.Drawing.Point(37, 10)
        Me.pFieldsProgress.Name = "pFieldsProgress"
        Me.pFieldsProgress.Size = New System.Drawing.Size(216, 13)
        Me.pFieldsProgress.TabIndex = 0
        Me.pFieldsProgress.Text = "Select a list from the tree to show the fields"
        '
        'pRight
        '
        Me.pRight.Controls.Add(Me.tbFPS)
        Me.pRight.Controls.Add(Me.fps)
        Me.pRight.Controls.Add(Me.chkAll)
        Me.pRight.Controls.Add(Me.lblFPS)
        Me.pRight.Location = New System.Drawing.Point(257, 104)
        Me.pRight.Name = "pRight"
        Me.pRight.Size = New System.Drawing.Size(512, 259)
        Me.pRight.TabIndex = 4
        '
        'tbFPS
        '
        Me.tbFPS.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbFPS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbFPS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewHierarchy, Me.btnNewCalculatedField, Me.btnRunStatistics, Me.btnExportToDatabase})
        Me.tbFPS.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tbFPS.Location = New System.Drawing.Point(0, 0)
        Me.tbFPS.Name = "tbFPS"
        Me.tbFPS.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tbFPS.Size = New System.Drawing.Size(512, 25)
        Me.tbFPS.Stretch = True
        Me.tbFPS.TabIndex = 7
        '
        'btnNewHierarchy
        '
        Me.btnNewHierarchy.Image = CType(resources.GetObject("btnNewHierarchy.Image"), System.Drawing.Image)
        Me.btnNewHierarchy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewHierarchy.Name = "btnNewHierarchy"
        Me.btnNewHierarchy.Size = New System.Drawing.Size(105, 22)
        Me.btnNewHierarchy.Text = "New Hierarchy"
        '
        'btnNewCalculatedField
        '
        Me.btnNewCalculatedField.Image = CType(resources.GetObject("btnNewCalculatedField.Image"), System.Drawing.Image)
        Me.btnNewCalculatedField.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewCalculatedField.Name = "btnNewCalculatedField"
        Me.btnNewCalculatedField.Size = New System.Drawing.Size(138, 22)
        Me.btnNewCalculatedField.Text = "New Calculated Field"
        '
        'btnRunStatistics
        '
        Me.btnRunStatistics.Image = CType(resources.GetObject("btnRunStatistics.Image"), System.Drawing.Image)
        Me.btnRunStatistics.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRunStatistics.Name = "btnRunStatistics"
        Me.btnRunStatistics.Size = New System.Drawing.Size(97, 22)
        Me.btnRunStatistics.Text = "Run Statistics"
        '
        'btnExportToDatabase
        '
        Me.btnExportToDatabase.Image = CType(resources.GetObject("btnExportToDatabase.Image"), System.Drawing.Image)
        Me.btnExportToDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToDatabase.Name = "btnExportToDatabase"
        Me.btnExportToDatabase.Size = New System.Drawing.Size(125, 22)
        Me.btnExportToDatabase.Text = "Export to Database"
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(271, 27)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(69, 17)
        Me.chkAll.TabIndex = 5
        Me.chkAll.Text = "Select All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'lblFPS
        '
        Me.lblFPS.AutoSize = True
        Me.lblFPS.Location = New System.Drawing.Point(3, 28)
        Me.lblFPS.Name = "lblFPS"
        Me.lblFPS.Size = New System.Drawing.Size(219, 13)
        Me.lblFPS.TabIndex = 0
        Me.lblFPS.Text = "Select fields to be included into the statistics"
        '
        'menuHelp
        '
        Me.menuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem})
        Me.menuHelp.Location = New System.Drawing.Point(0, 0)
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(1269, 24)
        Me.menuHelp.TabIndex = 5
        Me.menuHelp.Text = "MenuStrip1"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpManualToolStripMenuItem, Me.VideoDemonsrationToolStripMenuItem, Me.ContactUsToolStripMenuItem, Me.ToolStripMenuItem1, Me.RegisterToolStripMenuItem, Me.PurchaseALicenseToolStripMenuItem, Me.ToolStripMenuItem2, Me.VisitProductWebsiteToolStripMenuItem, Me.AboutThisProductToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpManualToolStripMenuItem
        '
        Me.HelpManualToolStripMenuItem.Name = "HelpManualToolStripMenuItem"
        Me.HelpManualToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.HelpManualToolStripMenuItem.Text = "Help Manual"
        '
        'VideoDemonsrationToolStripMenuItem
        '
        Me.VideoDemonsrationToolStripMenuItem.Name = "VideoDemonsrationToolStripMenuItem"
        Me.VideoDemonsrationToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VideoDemonsrationToolStripMenuItem.Text = "Video Demonsration"
        '
        'ContactUsToolStripMenuItem
        '
        Me.ContactUsToolStripMenuItem.Name = "ContactUsToolStripMenuItem"
        Me.ContactUsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ContactUsToolStripMenuItem.Text = "Contact Us"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(183, 6)
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.RegisterToolStripMenuItem.Text = "Register..."
        '
        'PurchaseALicenseToolStripMenuItem
        '
        Me.PurchaseALicenseToolStripMenuItem.Name = "PurchaseALicenseToolStripMenuItem"
        Me.PurchaseALicenseToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.PurchaseALicenseToolStripMenuItem.Text = "Purchase a License"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(183, 6)
        '
        'VisitProductWebsiteToolStripMenuItem
        '
        Me.VisitProductWebsiteToolStripMenuItem.Name = "VisitProductWebsiteToolStripMenuItem"
        Me.VisitProductWebsiteToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.VisitProductWebsiteToolStripMenuItem.Text = "Visit Product Website"
        '
        'AboutThisProductToolStripMenuItem
        '
        Me.AboutThisProductToolStripMenuItem.Name = "AboutThisProductToolStripMenuItem"
        Me.AboutThisProductToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AboutThisProductToolStripMenuItem.Text = "About this Product"
        '
        'sb
        '
        Me.sb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Site, Me.List, Me.Fields})
        Me.sb.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.sb.Location = New System.Drawing.Point(0, 605)
        Me.sb.Name = "sb"
        Me.sb.Size = New System.Drawing.Size(1269, 22)
        Me.sb.TabIndex = 6
        '
        'Site
        '
        Me.Site.AutoSize = False
        Me.Site.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.Site.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Site.Name = "Site"
        Me.Site.Size = New System.Drawing.Size(0, 17)
        Me.Site.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'List
        '
        Me.List.AutoSize = False
        Me.List.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.List.Name = "List"
        Me.List.Size = New System.Drawing.Size(0, 17)
        Me.List.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'Fields
        '
        Me.Fields.AutoSize = False
        Me.Fields.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.Fields.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Fields.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Fields.Name = "Fields"
        Me.Fields.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Fields.Size = New System.Drawing.Size(0, 17)
        Me.Fields.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Fields.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'pWait
        '
        Me.pWait.BackColor = System.Drawing.SystemColors.Window
        Me.pWait.Controls.Add(Me.pWaitProgress)
        Me.pWait.Controls.Add(Me.imgWait)
        Me.pWait.Location = New System.Drawing.Point(841, 357)
        Me.pWait.Name = "pWait"
        Me.pWait.Size = New System.Drawing.Size(454, 189)
        Me.pWait.TabIndex = 8
        '
        'pWaitProgress
        '
        Me.pWaitProgress.Controls.Add(Me.pb)
        Me.pWaitProgress.Controls.Add(Me.lblProgressMain)
        Me.pWaitProgress.Location = New System.Drawing.Point(42, 16)
        Me.pWaitProgress.Name = "pWaitProgress"
        Me.pWaitProgress.Size = New System.Drawing.Size(374, 53)
        Me.pWaitProgress.TabIndex = 2
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(9, 21)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(355, 21)
        Me.pb.TabIndex = 0
        Me.pb.Visible = False
        '
        'lblProgressMain
        '
        Me.lblProgressMain.AutoSize = True
        Me.lblProgressMain.Location = New System.Drawing.Point(55, 5)
        Me.lblProgressMain.Name = "lblProgressMain"
        Me.lblProgressMain.Size = New System.Drawing.Size(216, 13)
        Me.lblProgressMain.TabIndex = 0
        Me.lblProgressMain.Text = "Select a list from the tree to show the fields"
        '
        'imgWait
        '
        Me.imgWait.Image = CType(resources.GetObject("imgWait.Image"), System.Drawing.Image)
        Me.imgWait.Location = New System.Drawing.Point(22, 101)
        Me.imgWait.Name = "imgWait"
        Me.imgWait.Size = New System.Drawing.Size(495, 495)
        Me.imgWait.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgWait.TabIndex = 1
        Me.imgWait.TabStop = False
        '
        'fps
        '
        Me.fps.DataSource = Nothing
        Me.fps.Location = New System.Drawing.Point(0, 50)
        Me.fps.Name = "fps"
        Me.fps.OcxState = CType(resources.GetObject("fps.OcxState"), System.Windows.Forms.AxHost.State)
        Me.fps.Size = New System.Drawing.Size(336, 131)
        Me.fps.TabIndex = 6
        '
        'AxfpSpread1
        '
        Me.AxfpSpread1.DataSource = Nothing
        Me.AxfpSpread1.Location = New System.Drawing.Point(699, 89)
        Me.AxfpSpread1.Name = "AxfpSpread1"
        Me.AxfpSpread1.OcxState = CType(resources.GetObject("AxfpSpread1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxfpSpread1.Size = New System.Drawing.Size(243, 175)
        Me.AxfpSpread1.TabIndex = 0
        '
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1269, 627)
        Me.Controls.Add(Me.pWait)
        Me.Controls.Add(Me.sb)
        Me.Controls.Add(Me.lblLists)
        Me.Controls.Add(Me.pRight)
        Me.Controls.Add(Me.pFields)
        Me.Controls.Add(Me.pLeft)
        Me.Controls.Add(Me.frameURL)
        Me.Controls.Add(Me.menuHelp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuHelp
        Me.Name = "fMain"
        Me.Text = "OLAP SharePoint Manager"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.frameURL.ResumeLayout(False)
        Me.frameURL.PerformLayout()
        Me.pLeft.ResumeLayout(False)
        Me.pFields.ResumeLayout(False)
        Me.pFields.PerformLayout()
        CType(Me.imgField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pRight.ResumeLayout(False)
        Me.pRight.PerformLayout()
        Me.tbFPS.ResumeLayout(False)
        Me.tbFPS.PerformLayout()
        Me.menuHelp.ResumeLayout(False)
        Me.menuHelp.PerformLayout()
        Me.sb.ResumeLayout(False)
        Me.sb.PerformLayout()
        Me.pWait.ResumeLayout(False)
        Me.pWait.PerformLayout()
        Me.pWaitProgress.ResumeLayout(False)
        Me.pWaitProgress.PerformLayout()
        CType(Me.imgWait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxfpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents frameURL As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFavorites As System.Windows.Forms.Button
    Friend WithEvents cmdLoadURL As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pLeft As System.Windows.Forms.Panel
    Friend WithEvents tvSites As System.Windows.Forms.TreeView
    Friend WithEvents lblLists As System.Windows.Forms.Label
    Friend WithEvents pFields As System.Windows.Forms.Panel
    Friend WithEvents pFieldsProgress As System.Windows.Forms.Label
    Friend WithEvents imgField As System.Windows.Forms.PictureBox
    Friend WithEvents pRight As System.Windows.Forms.Panel
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblFPS As System.Windows.Forms.Label
    Friend WithEvents AxfpSpread1 As AxFPUSpreadADO.AxfpSpread
    Friend WithEvents fps As AxFPUSpreadADO.AxfpSpread
    Friend WithEvents txtURL As System.Windows.Forms.ComboBox
    Friend WithEvents ilTree As System.Windows.Forms.ImageList
    Friend WithEvents menuHelp As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoDemonsrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseALicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VisitProductWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutThisProductToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbFPS As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewHierarchy As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNewCalculatedField As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRunStatistics As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportToDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents sb As System.Windows.Forms.StatusStrip
    Friend WithEvents Site As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents List As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pWait As System.Windows.Forms.Panel
    Friend WithEvents pWaitProgress As System.Windows.Forms.Panel
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgressMain As System.Windows.Forms.Label
    Friend WithEvents imgWait As System.Windows.Forms.PictureBox
    Friend WithEvents Fields As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents dialogSave As System.Windows.Forms.SaveFileDialog
End Class
