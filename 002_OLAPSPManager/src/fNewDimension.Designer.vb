<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fNewDimension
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDimensionName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboField1 = New System.Windows.Forms.ComboBox
        Me.cboField2 = New System.Windows.Forms.ComboBox
        Me.cboField3 = New System.Windows.Forms.ComboBox
        Me.cboField4 = New System.Windows.Forms.ComboBox
        Me.cboField5 = New System.Windows.Forms.ComboBox
        Me.lblWarning = New System.Windows.Forms.Label
        Me.cmdConfirm = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Give a name for this hierarchy"
        '
        'txtDimensionName
        '
        Me.txtDimensionName.Location = New System.Drawing.Point(15, 29)
        Me.txtDimensionName.Name = "txtDimensionName"
        Me.txtDimensionName.Size = New System.Drawing.Size(208, 21)
        Me.txtDimensionName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select the levels of the hierarchy, from the top level down"
        '
        'cboField1
        '
        Me.cboField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField1.FormattingEnabled = True
        Me.cboField1.Location = New System.Drawing.Point(15, 78)
        Me.cboField1.Name = "cboField1"
        Me.cboField1.Size = New System.Drawing.Size(150, 21)
        Me.cboField1.TabIndex = 3
        '
        'cboField2
        '
        Me.cboField2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField2.FormattingEnabled = True
        Me.cboField2.Location = New System.Drawing.Point(175, 78)
        Me.cboField2.Name = "cboField2"
        Me.cboField2.Size = New System.Drawing.Size(150, 21)
        Me.cboField2.TabIndex = 4
        '
        'cboField3
        '
        Me.cboField3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField3.FormattingEnabled = True
        Me.cboField3.Location = New System.Drawing.Point(335, 78)
        Me.cboField3.Name = "cboField3"
        Me.cboField3.Size = New System.Drawing.Size(150, 21)
        Me.cboField3.TabIndex = 5
        '
        'cboField4
        '
        Me.cboField4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField4.FormattingEnabled = True
        Me.cboField4.Location = New System.Drawing.Point(495, 78)
        Me.cboField4.Name = "cboField4"
        Me.cboField4.Size = New System.Drawing.Size(150, 21)
        Me.cboField4.TabIndex = 6
        '
        'cboField5
        '
        Me.cboField5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField5.FormattingEnabled = True
        Me.cboField5.Location = New System.Drawing.Point(655, 78)
        Me.cboField5.Name = "cboField5"
        Me.cboField5.Size = New System.Drawing.Size(150, 21)
        Me.cboField5.TabIndex = 7
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(12, 114)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(560, 29)
        Me.lblWarning.TabIndex = 8
        '
        'cmdConfirm
        '
        Me.cmdConfirm.Location = New System.Drawing.Point(578, 114)
        Me.cmdConfirm.Name = "cmdConfirm"
        Me.cmdConfirm.Size = New System.Drawing.Size(105, 29)
        Me.cmdConfirm.TabIndex = 9
        Me.cmdConfirm.Text = "Add"
        Me.cmdConfirm.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(689, 114)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 29)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'fNewDimension
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 157)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdConfirm)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.cboField5)
        Me.Controls.Add(Me.cboField4)
        Me.Controls.Add(Me.cboField3)
        Me.Controls.Add(Me.cboField2)
        Me.Controls.Add(Me.cboField1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDimensionName)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fNewDimension"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add new hierarchy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDimensionName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboField1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents cmdConfirm As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
