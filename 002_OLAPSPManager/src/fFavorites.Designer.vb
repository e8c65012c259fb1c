<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fFavorites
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fFavorites))
        Me.ilTree = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdLoad = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.lblchoose = New System.Windows.Forms.Label
        Me.lvLists = New System.Windows.Forms.ListView
        Me.list = New System.Windows.Forms.ColumnHeader
        Me.url = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'ilTree
        '
        Me.ilTree.ImageStream = CType(resources.GetObject("ilTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ilTree.Images.SetKeyName(0, "site")
        Me.ilTree.Images.SetKeyName(1, "list")
        '
        'cmdLoad
        '
        Me.cmdLoad.Location = New System.Drawing.Point(402, 25)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(117, 29)
        Me.cmdLoad.TabIndex = 1
        Me.cmdLoad.Text = "Load Selected List"
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(402, 60)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(117, 29)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(401, 316)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(118, 29)
        Me.cmdRemove.TabIndex = 3
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'lblchoose
        '
        Me.lblchoose.AutoSize = True
        Me.lblchoose.Location = New System.Drawing.Point(5, 6)
        Me.lblchoose.Name = "lblchoose"
        Me.lblchoose.Size = New System.Drawing.Size(68, 13)
        Me.lblchoose.TabIndex = 4
        Me.lblchoose.Text = "Choose a list"
        '
        'lvLists
        '
        Me.lvLists.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.list, Me.url})
        Me.lvLists.FullRowSelect = True
        Me.lvLists.Location = New System.Drawing.Point(8, 22)
        Me.lvLists.Name = "lvLists"
        Me.lvLists.Size = New System.Drawing.Size(388, 319)
        Me.lvLists.TabIndex = 5
        Me.lvLists.UseCompatibleStateImageBehavior = False
        Me.lvLists.View = System.Windows.Forms.View.Details
        '
        'list
        '
        Me.list.Text = "List"
        Me.list.Width = 109
        '
        'url
        '
        Me.url.Text = "Site"
        Me.url.Width = 259
        '
        'fFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 353)
        Me.Controls.Add(Me.lvLists)
        Me.Controls.Add(Me.lblchoose)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdLoad)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fFavorites"
        Me.Text = "Select a list from Favorites"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents lblchoose As System.Windows.Forms.Label
    Friend WithEvents ilTree As System.Windows.Forms.ImageList
    Friend WithEvents lvLists As System.Windows.Forms.ListView
    Friend WithEvents list As System.Windows.Forms.ColumnHeader
    Friend WithEvents url As System.Windows.Forms.ColumnHeader
End Class
