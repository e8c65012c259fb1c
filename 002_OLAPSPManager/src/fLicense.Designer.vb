<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLicense
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents frameLicenseTrial As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblRegisteredVersion As System.Windows.Forms.Label
	Friend WithEvents lblregisteredEmail As System.Windows.Forms.Label
	Friend WithEvents lblTrialDays As System.Windows.Forms.Label
	Friend WithEvents txtCode As System.Windows.Forms.TextBox
	Friend WithEvents txtRegisteredEmail As System.Windows.Forms.TextBox
	Friend WithEvents lblEnterCode As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lblWarning As System.Windows.Forms.Label
	Friend WithEvents cmdBuyNow As System.Windows.Forms.Button
	Friend WithEvents cmdExit As System.Windows.Forms.Button
	Friend WithEvents cmdActivate As System.Windows.Forms.Button
	Friend WithEvents frameLicenseRegistered As System.Windows.Forms.Panel
	Friend WithEvents lblActivatedDate As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lblSuccess As System.Windows.Forms.Label
	Friend WithEvents cmdExit2 As System.Windows.Forms.Button
	Friend WithEvents cmdChangeLicense As System.Windows.Forms.Button
	Friend WithEvents txtEdition As System.Windows.Forms.Label
	Friend WithEvents txtLicenseKey As System.Windows.Forms.Label
	Friend WithEvents txtRegisteredUser As System.Windows.Forms.Label
#End Region 
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.frameLicenseTrial = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.cmdBuyNow = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdActivate = New System.Windows.Forms.Button
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.txtRegisteredEmail = New System.Windows.Forms.TextBox
        Me.lblEnterCode = New System.Windows.Forms.Label
        Me.lblregisteredEmail = New System.Windows.Forms.Label
        Me.lblTrialDays = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblRegisteredVersion = New System.Windows.Forms.Label
        Me.frameLicenseRegistered = New System.Windows.Forms.Panel
        Me.lblSuccess = New System.Windows.Forms.Label
        Me.cmdExit2 = New System.Windows.Forms.Button
        Me.cmdChangeLicense = New System.Windows.Forms.Button
        Me.txtEdition = New System.Windows.Forms.Label
        Me.txtLicenseKey = New System.Windows.Forms.Label
        Me.txtRegisteredUser = New System.Windows.Forms.Label
        Me.lblActivatedDate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.frameLicenseTrial.SuspendLayout()
        Me.frameLicenseRegistered.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameLicenseTrial
        '
        Me.frameLicenseTrial.Controls.Add(Me.Label3)
        Me.frameLicenseTrial.Controls.Add(Me.lblWarning)
        Me.frameLicenseTrial.Controls.Add(Me.cmdBuyNow)
        Me.frameLicenseTrial.Controls.Add(Me.cmdExit)
        Me.frameLicenseTrial.Controls.Add(Me.cmdActivate)
        Me.frameLicenseTrial.Controls.Add(Me.txtCode)
        Me.frameLicenseTrial.Controls.Add(Me.txtRegisteredEmail)
        Me.frameLicenseTrial.Controls.Add(Me.lblEnterCode)
        Me.frameLicenseTrial.Controls.Add(Me.lblregisteredEmail)
        Me.frameLicenseTrial.Controls.Add(Me.lblTrialDays)
        Me.frameLicenseTrial.Controls.Add(Me.Label1)
        Me.frameLicenseTrial.Controls.Add(Me.lblRegisteredVersion)
        Me.frameLicenseTrial.Location = New System.Drawing.Point(9, 10)
        Me.frameLicenseTrial.Name = "frameLicenseTrial"
        Me.frameLicenseTrial.Size = New System.Drawing.Size(500, 274)
        Me.frameLicenseTrial.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(81, 241)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(303, 20)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Registration requires a live connection to our server!"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(136, 172)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(248, 38)
        Me.lblWarning.TabIndex = 10
        '
        'cmdBuyNow
        '
        Me.cmdBuyNow.Location = New System.Drawing.Point(390, 235)
        Me.cmdBuyNow.Name = "cmdBuyNow"
        Me.cmdBuyNow.Size = New System.Drawing.Size(92, 26)
        Me.cmdBuyNow.TabIndex = 9
        Me.cmdBuyNow.Text = "Buy Now"
        Me.cmdBuyNow.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(390, 135)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(92, 26)
        Me.cmdExit.TabIndex = 8
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdActivate
        '
        Me.cmdActivate.Location = New System.Drawing.Point(390, 100)
        Me.cmdActivate.Name = "cmdActivate"
        Me.cmdActivate.Size = New System.Drawing.Size(92, 26)
        Me.cmdActivate.TabIndex = 7
        Me.cmdActivate.Text = "Acivate"
        Me.cmdActivate.UseVisualStyleBackColor = True
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(139, 132)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(245, 21)
        Me.txtCode.TabIndex = 6
        '
        'txtRegisteredEmail
        '
        Me.txtRegisteredEmail.Location = New System.Drawing.Point(139, 105)
        Me.txtRegisteredEmail.Name = "txtRegisteredEmail"
        Me.txtRegisteredEmail.Size = New System.Drawing.Size(245, 21)
        Me.txtRegisteredEmail.TabIndex = 5
        '
        'lblEnterCode
        '
        Me.lblEnterCode.Location = New System.Drawing.Point(42, 135)
        Me.lblEnterCode.Name = "lblEnterCode"
        Me.lblEnterCode.Size = New System.Drawing.Size(99, 20)
        Me.lblEnterCode.TabIndex = 4
        Me.lblEnterCode.Text = "Registration Key :"
        '
        'lblregisteredEmail
        '
        Me.lblregisteredEmail.Location = New System.Drawing.Point(42, 110)
        Me.lblregisteredEmail.Name = "lblregisteredEmail"
        Me.lblregisteredEmail.Size = New System.Drawing.Size(99, 20)
        Me.lblregisteredEmail.TabIndex = 3
        Me.lblregisteredEmail.Text = "Registered Email :"
        '
        'lblTrialDays
        '
        Me.lblTrialDays.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTrialDays.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrialDays.Location = New System.Drawing.Point(43, 80)
        Me.lblTrialDays.Name = "lblTrialDays"
        Me.lblTrialDays.Size = New System.Drawing.Size(439, 18)
        Me.lblTrialDays.TabIndex = 2
        Me.lblTrialDays.Text = "You have 30 days left to evaluate the product."
        Me.lblTrialDays.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(461, 30)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "This product can be evaluated for 30 days before you decide if the application me" & _
            "ets your requirements. To use the application further, you need to license the p" & _
            "roduct."
        '
        'lblRegisteredVersion
        '
        Me.lblRegisteredVersion.AutoSize = True
        Me.lblRegisteredVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegisteredVersion.Location = New System.Drawing.Point(15, 15)
        Me.lblRegisteredVersion.Name = "lblRegisteredVersion"
        Me.lblRegisteredVersion.Size = New System.Drawing.Size(126, 13)
        Me.lblRegisteredVersion.TabIndex = 0
        Me.lblRegisteredVersion.Text = "Unregistered Version"
        '
        'frameLicenseRegistered
        '
        Me.frameLicenseRegistered.Controls.Add(Me.lblSuccess)
        Me.frameLicenseRegistered.Controls.Add(Me.cmdExit2)
        Me.frameLicenseRegistered.Controls.Add(Me.cmdChangeLicense)
        Me.frameLicenseRegistered.Controls.Add(Me.txtEdition)
        Me.frameLicenseRegistered.Controls.Add(Me.txtLicenseKey)
        Me.frameLicenseRegistered.Controls.Add(Me.txtRegisteredUser)
        Me.frameLicenseRegistered.Controls.Add(Me.lblActivatedDate)
        Me.frameLicenseRegistered.Controls.Add(Me.Label2)
        Me.frameLicenseRegistered.Controls.Add(Me.Label4)
        Me.frameLicenseRegistered.Location = New System.Drawing.Point(10, 295)
        Me.frameLicenseRegistered.Name = "frameLicenseRegistered"
        Me.frameLicenseRegistered.Size = New System.Drawing.Size(498, 288)
        Me.frameLicenseRegistered.TabIndex = 1
        '
        'lblSuccess
        '
        Me.lblSuccess.Location = New System.Drawing.Point(42, 189)
        Me.lblSuccess.Name = "lblSuccess"
        Me.lblSuccess.Size = New System.Drawing.Size(394, 70)
        Me.lblSuccess.TabIndex = 11
        '
        'cmdExit2
        '
        Me.cmdExit2.Location = New System.Drawing.Point(142, 145)
        Me.cmdExit2.Name = "cmdExit2"
        Me.cmdExit2.Size = New System.Drawing.Size(92, 26)
        Me.cmdExit2.TabIndex = 10
        Me.cmdExit2.Text = "Exit"
        Me.cmdExit2.UseVisualStyleBackColor = True
        '
        'cmdChangeLicense
        '
        Me.cmdChangeLicense.Location = New System.Drawing.Point(44, 145)
        Me.cmdChangeLicense.Name = "cmdChangeLicense"
        Me.cmdChangeLicense.Size = New System.Drawing.Size(92, 26)
        Me.cmdChangeLicense.TabIndex = 9
        Me.cmdChangeLicense.Text = "Change License"
        Me.cmdChangeLicense.UseVisualStyleBackColor = True
        '
        'txtEdition
        '
        Me.txtEdition.Location = New System.Drawing.Point(42, 113)
        Me.txtEdition.Name = "txtEdition"
        Me.txtEdition.Size = New System.Drawing.Size(99, 20)
        Me.txtEdition.TabIndex = 8
        '
        'txtLicenseKey
        '
        Me.txtLicenseKey.Location = New System.Drawing.Point(42, 93)
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.Size = New System.Drawing.Size(367, 20)
        Me.txtLicenseKey.TabIndex = 7
        '
        'txtRegisteredUser
        '
        Me.txtRegisteredUser.Location = New System.Drawing.Point(42, 73)
        Me.txtRegisteredUser.Name = "txtRegisteredUser"
        Me.txtRegisteredUser.Size = New System.Drawing.Size(367, 20)
        Me.txtRegisteredUser.TabIndex = 6
        '
        'lblActivatedDate
        '
        Me.lblActivatedDate.Location = New System.Drawing.Point(169, 42)
        Me.lblActivatedDate.Name = "lblActivatedDate"
        Me.lblActivatedDate.Size = New System.Drawing.Size(99, 20)
        Me.lblActivatedDate.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(41, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "License activated on :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Registered Version"
        '
        'fLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 291)
        Me.Controls.Add(Me.frameLicenseRegistered)
        Me.Controls.Add(Me.frameLicenseTrial)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register"
        Me.frameLicenseTrial.ResumeLayout(False)
        Me.frameLicenseTrial.PerformLayout()
        Me.frameLicenseRegistered.ResumeLayout(False)
        Me.frameLicenseRegistered.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
