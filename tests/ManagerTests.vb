Imports Microsoft.Win32
Imports OLAPSPManager

Public Class ManagerTests
    Private Const KEY_PATH As String = "Software\PeldeNor\OSS"

    ''' <summary>
    ''' The trial runs 30 days from the install folder's date; the test host's folder may be older.
    ''' </summary>
    <Fact>
    Public Sub TrialDaysCountFromTheMarkedDate()
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(KEY_PATH)
            objKey.DeleteValue("linfo", False)
        End Using
        Dim intElapsed As Integer = (Now.Date - GetInstallationFolderCreationDate().Date).Days
        ReadLicense()
        Assert.Equal(If(intElapsed > 30, 0, 30 - intElapsed), fncGetTrialDaysRemaining())
        Assert.DoesNotContain("<tblReg>", ReadFromRegistry(RegistryHive.CurrentUser, KEY_PATH, "linfo", ""))

        ' An install marked 10 days ago has 20 days left, one marked 31 days ago none.
        WriteLicenseXML(fncBuildRegText(fncGetUniqueString(), Now.AddDays(-10)))
        ReadLicense()
        Assert.Equal(20, fncGetTrialDaysRemaining())
        WriteLicenseXML(fncBuildRegText(fncGetUniqueString(), Now.AddDays(-31)))
        ReadLicense()
        Assert.Equal(0, fncGetTrialDaysRemaining())
    End Sub

    <Fact>
    Public Sub ActivationNeedsBothFieldsAndIsRefused()
        Dim frm As New fLicense
        frm.Show()
        frm.cmdActivate.PerformClick()
        Assert.Equal("Registered Email and license key are required fields!", frm.lblWarning.Text)

        frm.txtRegisteredEmail.Text = "user@example.com"
        frm.txtCode.Text = "ABCD-1234"
        frm.cmdActivate.PerformClick()
        Assert.Equal("Invalid license information!", frm.lblWarning.Text)
        Assert.False(blnRegistered)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RemoveDropsTheSelectedFavorite()
        WriteToRegistry(RegistryHive.CurrentUser, KEY_PATH, "Favorites",
                        "http://127.0.0.1/sites/demo;Sales;{1}" & vbCrLf & "http://127.0.0.1/sites/demo;Tasks;{2}")
        Dim frm As New fFavorites
        frm.Show()
        Assert.Equal(2, frm.lvLists.Items.Count)

        frm.lvLists.Items(1).Selected = True
        frm.lvLists.Items(0).Selected = False
        frm.cmdRemove.PerformClick()

        Assert.Equal(1, frm.lvLists.Items.Count)
        Assert.Equal("http://127.0.0.1/sites/demo;Sales;{1}", ReadFromRegistry(RegistryHive.CurrentUser, KEY_PATH, "Favorites", ""))
        frm.Close()
    End Sub
End Class
