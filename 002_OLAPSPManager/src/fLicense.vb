Option Explicit On

''' <summary>
''' Form that shows either a trial panel or a registered-license panel in the same spot, and
''' activates a license by posting the email and key to the registration server and keeping the
''' accepted key.
''' </summary>
Public Class fLicense

    Private Sub subGetSettings()
        subApplyLicense()


    End Sub

    ''' <summary>
    ''' Reads the shared license state (blnRegistered, intRemainingdays, strLicensedKey,
    ''' strRegisteredEmail, strDateActivated) and fills whichever panel applies; strMessage is shown
    ''' only on the registered panel, for example a success note after activation.
    ''' </summary>
    Public Sub subApplyLicense(Optional ByVal strMessage As String = "")

        ' Gives the registered frame the trial frame's bounds, so switching panels is just a
        ' matter of toggling Visible.
        frameLicenseRegistered.Left = frameLicenseTrial.Left
        frameLicenseRegistered.Top = frameLicenseTrial.Top
        frameLicenseRegistered.Width = frameLicenseTrial.Width
        frameLicenseRegistered.Height = frameLicenseTrial.Height

        ' Both frames are hidden first so that exactly one ends up visible.
        frameLicenseRegistered.Visible = False
        frameLicenseTrial.Visible = False
        If Not blnRegistered Then
            lblTrialDays.Text = "You have " & intRemainingdays & " days left to evaluate the product."
            frameLicenseTrial.Visible = True
        Else
            txtLicenseKey.Text = strLicensedKey
            txtRegisteredUser.Text = strRegisteredEmail
            lblActivatedDate.Text = strDateActivated

            ' The Enterprise flag is tested first, so IsExtendedTrial only changes the text when
            ' IsEnterpriseLicense is True.
            If Not IsEnterpriseLicense Then
                txtEdition.Text = "Single user license"
            Else
                If IsExtendedTrial Then
                    txtEdition.Text = "Extended Trial license (" & intRemainingdays & " days remaining.)"
                Else
                    txtEdition.Text = "Enterprise license"
                End If
            End If

            lblSuccess.Text = strMessage

            frameLicenseRegistered.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Requires both fields, refuses the demo address when it is both the stored and the typed
    ''' email, then asks fncActivateLicense to check the key. An empty result means failure. On
    ''' success it stores the key and email, saves the settings and hides the Register entries on
    ''' the main form.
    ''' </summary>
    Private Sub cmdActivate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActivate.Click
        ' The numbered labels feed Erl, so the shared handler receives the line where the error
        ' happened.
        On Error GoTo cmdActivate_Click_Error

10:     If Trim(txtCode.Text) = "" Or Trim(txtRegisteredEmail.Text) = "" Then
20:         lblWarning.Text = "Registered Email and license key are required fields!"
30:     Else
40:         Dim strRes As String

50:         subIdleProgressBar(True)

            ' check if temporar registration succeded
51:         If LCase(strRegisteredEmail) = "demo@vendor.example" And LCase(Trim(txtRegisteredEmail.Text)) = "demo@vendor.example" Then
52:             subIdleProgressBar(False)
53:             lblWarning.Text = "Sorry, the temporary license has already been used!"
54:             Exit Sub
55:         End If
60:         strRes = fncActivateLicense(Trim(txtRegisteredEmail.Text), Trim(txtCode.Text))

70:         If strRes = "" Then
80:             subIdleProgressBar(False)
90:             lblWarning.Text = "Invalid license information!"
100:        Else
110:            Me.Hide()

120:            subIdleProgressBar(False)

130:            strLicensedKey = strRes

140:            strRegisteredEmail = Trim(txtRegisteredEmail.Text)

                ' A key ending in DX sets the flag passed to SaveLicenseToSettingsFile, e.g.
                ' "ABCD-DX" gives True and "ABCD-EL" gives False.
                Dim blnDX As Boolean
340:            If Microsoft.VisualBasic.Right(Trim(strRes), 2) = "DX" Then
370:                blnDX = True
380:            End If
150:            SaveLicenseToSettingsFile(blnDX)


160:            blnRegistered = True

161:            On Error Resume Next

162:            If Not fMain Is Nothing Then
163:                If fMain.Visible Then
164:                    fMain.tbFPS.Items("Register").Visible = False
165:                    fMain.RegisterToolStripMenuItem.Visible = False
166:                    fMain.PurchaseALicenseToolStripMenuItem.Visible = False
167:                End If
168:            End If
                ' The On Error Resume Next above keeps a failure while changing the main form's
                ' menus from reaching the handler after activation has already succeeded; this
                ' discards any such error.
                Err.Clear()

170:            Me.Hide()
            End If
        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub
cmdActivate_Click_Error:
290:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cmdActivate.Click")
    End Sub

    ''' <summary>
    ''' Returns the trimmed key only when the server reply contains "RegistrationSuccessful", and
    ''' returns an empty string otherwise. After an error it reports to subGlobalErrorHandler and
    ''' returns the value set so far, which is normally empty.
    ''' </summary>
    Function fncActivateLicense(ByVal strRegisteredEmail As String, ByVal strLicenseKey As String) As String
        On Error GoTo fncActivateLicense_Error

10:     fncActivateLicense = ""

30:      Dim objHTTP As Object
        ' Keys ending in EL or DX are sent with App=OSSEL and all others with App=OSSSU. Only the
        ' DX test trims first, so "ABCD-EL " with a trailing space would go as OSSSU; the caller
        ' already trims. The request is opened synchronously, and the loop waits for readyState 4
        ' (complete).
        objHTTP = CreateObject("Microsoft.XMLHTTP")

40:     Dim strRequest As String
50:     If Microsoft.VisualBasic.Right(strLicenseKey, 2) = "EL" Then
60:         strRequest = "http://www.vendor.example/dbscripts/RegisterProduct.asp?App=OSSEL" & "&Email=" & strRegisteredEmail & "&Key=" & strLicenseKey
70:     ElseIf Microsoft.VisualBasic.Right(Trim(strLicenseKey), 2) = "DX" Then
75:         strRequest = "http://www.vendor.example/dbscripts/RegisterProduct.asp?App=OSSEL" & "&Email=" & strRegisteredEmail & "&Key=" & strLicenseKey
80:     Else
90:         strRequest = "http://www.vendor.example/dbscripts/RegisterProduct.asp?App=OSSSU" & "&Email=" & strRegisteredEmail & "&Key=" & strLicenseKey
100:    End If

110:    objHTTP.open("POST", strRequest, False)

120:    objHTTP.send()

130:    Do While objHTTP.readyState <> 4
140:        Application.DoEvents()
150:    Loop


        ' This is a substring test, so any reply that contains the marker counts as accepted.
        Dim strRes As String
160:    strRes = objHTTP.responseText
170:    If InStr(1, strRes, "RegistrationSuccessful") > 0 Then
180:        fncActivateLicense = Trim(strLicenseKey)
190:    End If

240:    objHTTP = Nothing

        Exit Function
fncActivateLicense_Error:
250:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fncActivateLicense")
    End Function


    ''' <summary>
    ''' True disables input and shows the warning label; False re-enables input and clears the
    ''' warning text. Callers must therefore set their message after calling it with False.
    ''' </summary>
    Sub subIdleProgressBar(ByVal blnState As Boolean)
        If blnState Then
            Application.DoEvents()
            cmdActivate.Enabled = False
            txtCode.Enabled = False
            txtRegisteredEmail.Enabled = False
            lblWarning.Visible = True
        Else
            cmdActivate.Enabled = True
            txtCode.Enabled = True
            txtRegisteredEmail.Enabled = True
            lblWarning.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' Opens the purchase page through subExecute.
    ''' </summary>
    Private Sub cmdBuyNow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuyNow.Click
        subExecute("http://www.vendor.example/OLAPStatisticsSP/purchase.asp")
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns to the trial panel so a new key can be entered. The label names the current edition
    ''' using the same rules as subApplyLicense.
    ''' </summary>
    Private Sub cmdChangeLicense_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeLicense.Click
        On Error GoTo cmdChangeLicense_Click_Error

10:     Dim strEdition As String
20:     If Not IsEnterpriseLicense Then
30:         strEdition = "a Single user license"
40:     Else
50:         If IsExtendedTrial Then
60:             strEdition = "an Extended Trial License"
70:         Else
80:             strEdition = "an Enterprise License"
90:         End If
100:    End If
110:    lblTrialDays.Text = "You currently have " & strEdition
120:    frameLicenseRegistered.Visible = False
130:    frameLicenseTrial.Visible = True
        Exit Sub
cmdChangeLicense_Click_Error:
250:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cmdChangeLicense.Click")
    End Sub

    ''' <summary>
    ''' Empties the entry fields before the saved license state is applied.
    ''' </summary>
    Private Sub fLicense_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtRegisteredEmail.Text = ""
        txtCode.Text = ""
        subGetSettings()
    End Sub

    Private Sub cmdExit2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit2.Click
        Me.Close()
    End Sub
End Class
