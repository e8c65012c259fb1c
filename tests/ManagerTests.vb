Imports Microsoft.Win32
Imports OLAPSPManager

Public Class ManagerTests
    Private Const KEY_PATH As String = "Software\PeldeNor\OSS"

    <Fact>
    Public Sub NewInstallHasThirtyTrialDaysFromItsFolderDate()
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(KEY_PATH)
            objKey.DeleteValue("linfo", False)
        End Using
        Dim intExpected As Integer = 30 - (Now.Date - GetInstallationFolderCreationDate().Date).Days

        Assert.True(subGetLicense())
        Assert.Equal(expected:=intExpected, actual:=intRemainingdays)
        Assert.DoesNotContain("<tblReg>", ReadFromRegistry(RegistryHive.CurrentUser, KEY_PATH, "linfo", ""))

        ' The second start reads the encrypted licence store back.
        Assert.True(subGetLicense())
        Assert.Equal(expected:=intExpected, actual:=intRemainingdays)
        Assert.False(blnRegistered)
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
