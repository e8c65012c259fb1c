''' <summary>
''' On load, the dialog shows "Build" followed by the result of fncAppVersion, and shows
''' strRegisteredEmail as the registered name, or "[Evaluation]" when that string is empty; OK
''' closes it.
''' </summary>
Public Class fAbout
    Private Sub fAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblBuild.Text = "Build " & fncAppVersion()

        lblregisteredName.Visible = True
        lblRegisteredlabel.Visible = True
        If strRegisteredEmail <> "" Then
            lblregisteredName.Text = strRegisteredEmail
        Else
            lblregisteredName.Text = "[Evaluation]"
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
