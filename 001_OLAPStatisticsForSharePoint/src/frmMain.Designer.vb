<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.ilReports = New System.Windows.Forms.ImageList(Me.components)
        Me.TolapCube1 = New RadarSoft.WinForms.Desktop.TOLAPCube()
        Me.tcOLAP = New System.Windows.Forms.TabControl()
        Me.tabGrid = New System.Windows.Forms.TabPage()
        Me.TolapGrid1 = New RadarSoft.WinForms.Grid.TOLAPGrid()
        Me.tabChart = New System.Windows.Forms.TabPage()
        Me.TolapChart1 = New RadarSoft.WinForms.GridChart.TOLAPChart()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadOfflineCubeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadReportViewFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveOLAPViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveOLAPViewAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveCubeUncompressedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateOfflineCubeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseCubeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmptyChartGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SynchronizeChartGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsOLAP = New System.Windows.Forms.ToolStrip()
        Me.tsOpenSchema = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsOpenView = New System.Windows.Forms.ToolStripButton()
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSaveView = New System.Windows.Forms.ToolStripButton()
        Me.sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsResetChartGrid = New System.Windows.Forms.ToolStripButton()
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSyncChartGrid = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.sb = New System.Windows.Forms.StatusStrip()
        Me.sbBar1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbBar2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tcOLAP.SuspendLayout()
        Me.tabGrid.SuspendLayout()
        Me.tabChart.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tsOLAP.SuspendLayout()
        Me.sb.SuspendLayout()
        Me.SuspendLayout()
        '
        'ilReports
        '
        Me.ilReports.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilReports.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilReports.TransparentColor = System.Drawing.Color.Transparent
        '
        'tcOLAP
        '
        Me.tcOLAP.Controls.Add(Me.tabGrid)
        Me.tcOLAP.Controls.Add(Me.tabChart)
        Me.tcOLAP.Location = New System.Drawing.Point(0, 49)
        Me.tcOLAP.Name = "tcOLAP"
        Me.tcOLAP.SelectedIndex = 0
        Me.tcOLAP.Size = New System.Drawing.Size(1263, 556)
        Me.tcOLAP.TabIndex = 0
        '
        'tabGrid
        '
        Me.tabGrid.Controls.Add(Me.TolapGrid1)
        Me.tabGrid.Location = New System.Drawing.Point(4, 22)
        Me.tabGrid.Name = "tabGrid"
        Me.tabGrid.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGrid.Size = New System.Drawing.Size(1255, 530)
        Me.tabGrid.TabIndex = 0
        Me.tabGrid.Text = "Grid"
        Me.tabGrid.UseVisualStyleBackColor = True
        '
        'TolapGrid1
        '
        Me.TolapGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TolapGrid1.Location = New System.Drawing.Point(3, 3)
        Me.TolapGrid1.Name = "TolapGrid1"
        Me.TolapGrid1.Size = New System.Drawing.Size(1249, 524)
        Me.TolapGrid1.TabIndex = 0
        '
        'tabChart
        '
        Me.tabChart.Controls.Add(Me.TolapChart1)
        Me.tabChart.Location = New System.Drawing.Point(4, 22)
        Me.tabChart.Name = "tabChart"
        Me.tabChart.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChart.Size = New System.Drawing.Size(1255, 530)
        Me.tabChart.TabIndex = 1
        Me.tabChart.Text = "Chart"
        Me.tabChart.UseVisualStyleBackColor = True
        '
        'TolapChart1
        '
        Me.TolapChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TolapChart1.Location = New System.Drawing.Point(3, 3)
        Me.TolapChart1.Name = "TolapChart1"
        Me.TolapChart1.Size = New System.Drawing.Size(1249, 524)
        Me.TolapChart1.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.ViewsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1269, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadOfflineCubeToolStripMenuItem, Me.ToolStripSeparator1, Me.LoadReportViewFromFileToolStripMenuItem, Me.ToolStripMenuItem1, Me.SaveOLAPViewToolStripMenuItem, Me.SaveOLAPViewAsToolStripMenuItem, Me.ToolStripMenuItem3, Me.SaveCubeUncompressedToolStripMenuItem, Me.GenerateOfflineCubeToolStripMenuItem, Me.ToolStripMenuItem2, Me.CloseCubeToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'LoadOfflineCubeToolStripMenuItem
        '
        Me.LoadOfflineCubeToolStripMenuItem.Name = "LoadOfflineCubeToolStripMenuItem"
        Me.LoadOfflineCubeToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.LoadOfflineCubeToolStripMenuItem.Text = "Load Offline Cube"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(219, 6)
        '
        'LoadReportViewFromFileToolStripMenuItem
        '
        Me.LoadReportViewFromFileToolStripMenuItem.Name = "LoadReportViewFromFileToolStripMenuItem"
        Me.LoadReportViewFromFileToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.LoadReportViewFromFileToolStripMenuItem.Text = "Load Report View From File"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(219, 6)
        '
        'SaveOLAPViewToolStripMenuItem
        '
        Me.SaveOLAPViewToolStripMenuItem.Name = "SaveOLAPViewToolStripMenuItem"
        Me.SaveOLAPViewToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SaveOLAPViewToolStripMenuItem.Text = "Save OLAP View"
        '
        'SaveOLAPViewAsToolStripMenuItem
        '
        Me.SaveOLAPViewAsToolStripMenuItem.Name = "SaveOLAPViewAsToolStripMenuItem"
        Me.SaveOLAPViewAsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SaveOLAPViewAsToolStripMenuItem.Text = "Save OLAP View As"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(219, 6)
        '
        'SaveCubeUncompressedToolStripMenuItem
        '
        Me.SaveCubeUncompressedToolStripMenuItem.Name = "SaveCubeUncompressedToolStripMenuItem"
        Me.SaveCubeUncompressedToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SaveCubeUncompressedToolStripMenuItem.Text = "Save Cube Uncompressed"
        '
        'GenerateOfflineCubeToolStripMenuItem
        '
        Me.GenerateOfflineCubeToolStripMenuItem.Name = "GenerateOfflineCubeToolStripMenuItem"
        Me.GenerateOfflineCubeToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.GenerateOfflineCubeToolStripMenuItem.Text = "Generate Offline Cube"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(219, 6)
        '
        'CloseCubeToolStripMenuItem
        '
        Me.CloseCubeToolStripMenuItem.Name = "CloseCubeToolStripMenuItem"
        Me.CloseCubeToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.CloseCubeToolStripMenuItem.Text = "Close Cube"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewsToolStripMenuItem
        '
        Me.ViewsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmptyChartGridToolStripMenuItem, Me.SynchronizeChartGridToolStripMenuItem})
        Me.ViewsToolStripMenuItem.Name = "ViewsToolStripMenuItem"
        Me.ViewsToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.ViewsToolStripMenuItem.Text = "Views"
        '
        'EmptyChartGridToolStripMenuItem
        '
        Me.EmptyChartGridToolStripMenuItem.Name = "EmptyChartGridToolStripMenuItem"
        Me.EmptyChartGridToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.EmptyChartGridToolStripMenuItem.Text = "Empty Chart/Grid"
        '
        'SynchronizeChartGridToolStripMenuItem
        '
        Me.SynchronizeChartGridToolStripMenuItem.Name = "SynchronizeChartGridToolStripMenuItem"
        Me.SynchronizeChartGridToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.SynchronizeChartGridToolStripMenuItem.Text = "Synchronize Chart/Grid"
        '
        'tsOLAP
        '
        Me.tsOLAP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsOpenSchema, Me.ToolStripSeparator2, Me.tsOpenView, Me.sep1, Me.tsSaveView, Me.sep2, Me.tsResetChartGrid, Me.sep3, Me.tsSyncChartGrid})
        Me.tsOLAP.Location = New System.Drawing.Point(0, 24)
        Me.tsOLAP.Name = "tsOLAP"
        Me.tsOLAP.Size = New System.Drawing.Size(1269, 25)
        Me.tsOLAP.TabIndex = 2
        Me.tsOLAP.Text = "ToolStrip1"
        '
        'tsOpenSchema
        '
        Me.tsOpenSchema.Image = New System.Drawing.Bitmap(16, 16)
        Me.tsOpenSchema.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOpenSchema.Name = "tsOpenSchema"
        Me.tsOpenSchema.Size = New System.Drawing.Size(80, 22)
        Me.tsOpenSchema.Text = "Open Cube"
        Me.tsOpenSchema.ToolTipText = "Load Offline Cube"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsOpenView
        '
        Me.tsOpenView.Image = New System.Drawing.Bitmap(16, 16)
        Me.tsOpenView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOpenView.Name = "tsOpenView"
        Me.tsOpenView.Size = New System.Drawing.Size(80, 22)
        Me.tsOpenView.Text = "Open View"
        Me.tsOpenView.ToolTipText = "Load Report View From File"
        '
        'sep1
        '
        Me.sep1.Name = "sep1"
        Me.sep1.Size = New System.Drawing.Size(6, 25)
        '
        'tsSaveView
        '
        Me.tsSaveView.Image = New System.Drawing.Bitmap(16, 16)
        Me.tsSaveView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSaveView.Name = "tsSaveView"
        Me.tsSaveView.Size = New System.Drawing.Size(78, 22)
        Me.tsSaveView.Text = "Save View"
        Me.tsSaveView.ToolTipText = "Save OLAP View As"
        '
        'sep2
        '
        Me.sep2.Name = "sep2"
        Me.sep2.Size = New System.Drawing.Size(6, 25)
        '
        'tsResetChartGrid
        '
        Me.tsResetChartGrid.Image = New System.Drawing.Bitmap(16, 16)
        Me.tsResetChartGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsResetChartGrid.Name = "tsResetChartGrid"
        Me.tsResetChartGrid.Size = New System.Drawing.Size(60, 22)
        Me.tsResetChartGrid.Text = "Empty"
        Me.tsResetChartGrid.ToolTipText = "Empty Chart/Grid"
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(6, 25)
        '
        'tsSyncChartGrid
        '
        Me.tsSyncChartGrid.Image = New System.Drawing.Bitmap(16, 16)
        Me.tsSyncChartGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSyncChartGrid.Name = "tsSyncChartGrid"
        Me.tsSyncChartGrid.Size = New System.Drawing.Size(90, 22)
        Me.tsSyncChartGrid.Text = "Synchronize"
        Me.tsSyncChartGrid.ToolTipText = "Synchronize Chart/Grid"
        '
        'sb
        '
        Me.sb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbBar1, Me.sbBar2})
        Me.sb.Location = New System.Drawing.Point(0, 605)
        Me.sb.Name = "sb"
        Me.sb.Size = New System.Drawing.Size(1269, 22)
        Me.sb.TabIndex = 3
        '
        'sbBar1
        '
        Me.sbBar1.Name = "sbBar1"
        Me.sbBar1.Size = New System.Drawing.Size(0, 17)
        '
        'sbBar2
        '
        Me.sbBar2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.sbBar2.Name = "sbBar2"
        Me.sbBar2.Size = New System.Drawing.Size(0, 17)
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1269, 627)
        Me.Controls.Add(Me.tcOLAP)
        Me.Controls.Add(Me.tsOLAP)
        Me.Controls.Add(Me.sb)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "OLAP Statistics for SharePoint"
        Me.tcOLAP.ResumeLayout(False)
        Me.tabGrid.ResumeLayout(False)
        Me.tabChart.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsOLAP.ResumeLayout(False)
        Me.tsOLAP.PerformLayout()
        Me.sb.ResumeLayout(False)
        Me.sb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ilReports As System.Windows.Forms.ImageList
    Friend WithEvents TolapCube1 As RadarSoft.WinForms.Desktop.TOLAPCube
    Friend WithEvents tcOLAP As System.Windows.Forms.TabControl
    Friend WithEvents tabGrid As System.Windows.Forms.TabPage
    Friend WithEvents TolapGrid1 As RadarSoft.WinForms.Grid.TOLAPGrid
    Friend WithEvents tabChart As System.Windows.Forms.TabPage
    Friend WithEvents TolapChart1 As RadarSoft.WinForms.GridChart.TOLAPChart
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadOfflineCubeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadReportViewFromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveOLAPViewAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveCubeUncompressedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateOfflineCubeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseCubeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmptyChartGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SynchronizeChartGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsOLAP As System.Windows.Forms.ToolStrip
    Friend WithEvents tsOpenSchema As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsOpenView As System.Windows.Forms.ToolStripButton
    Friend WithEvents sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsSaveView As System.Windows.Forms.ToolStripButton
    Friend WithEvents sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsResetChartGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsSyncChartGrid As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveOLAPViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sb As System.Windows.Forms.StatusStrip
    Friend WithEvents sbBar1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbBar2 As System.Windows.Forms.ToolStripStatusLabel
End Class
