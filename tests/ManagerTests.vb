Imports Microsoft.Win32
Imports OLAPSPManager

''' <summary>
''' Drives the manager's licence check, Favorites, New Hierarchy, New Calculated Field and error
''' report windows directly, without a SharePoint site; the licence and Favorites tests set up and
''' check state through values under KEY_PATH in the current user's registry hive, and leave those
''' values there.
''' </summary>
Public Class ManagerTests
    ''' <summary>
    ''' Registry key, under HKEY_CURRENT_USER, holding the stored licence (value linfo) and the
    ''' Favorites list that the tests below write and read.
    ''' </summary>
    Private Const KEY_PATH As String = "Software\PeldeNor\OSS"

    ''' <summary>
    ''' The trial runs 30 days from the install folder's date; the test host's folder may be older.
    ''' </summary>
    <Fact>
    Public Sub TrialDaysCountFromTheMarkedDate()
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(KEY_PATH)
            ' Removing linfo, with False so a missing value raises no error, makes ReadLicense
            ' start from an empty licence store, so the days left come only from the install
            ' folder's date.
            objKey.DeleteValue("linfo", False)
        End Using
        Dim intElapsed As Integer = (Now.Date - GetInstallationFolderCreationDate().Date).Days
        ReadLicense()
        ' The expected count stops at zero: a folder made 12 days ago gives 30 - 12 = 18, one made
        ' 40 days ago gives 0 rather than -10.
        Assert.Equal(If(intElapsed > 30, 0, 30 - intElapsed), fncGetTrialDaysRemaining())
        Assert.DoesNotContain("<tblReg>", ReadFromRegistry(RegistryHive.CurrentUser, KEY_PATH, "linfo", ""))

        ' An install marked 10 days ago has 20 days left, one marked 31 days ago none.
        WriteLicenseXML(fncBuildRegText(fncGetUniqueString(), Now.AddDays(-10)))
        ' ReadLicense runs again after each write so that the count reflects the newly stored
        ' date: 30 - 10 = 20.
        ReadLicense()
        Assert.Equal(20, fncGetTrialDaysRemaining())
        ' Thirty-one days back is one past the 30-day trial, and the count stays at 0 instead of
        ' going negative.
        WriteLicenseXML(fncBuildRegText(fncGetUniqueString(), Now.AddDays(-31)))
        ReadLicense()
        Assert.Equal(0, fncGetTrialDaysRemaining())
    End Sub

    <Fact>
    Public Sub ActivationNeedsBothFieldsAndIsRefused()
        Dim frm As New fLicense
        frm.Show()
        ' With both boxes empty the required-fields warning comes before any check of the key.
        frm.cmdActivate.PerformClick()
        Assert.Equal("Registered Email and license key are required fields!", frm.lblWarning.Text)

        frm.txtRegisteredEmail.Text = "user@example.com"
        frm.txtCode.Text = "ABCD-1234"
        ' A made-up email and key are refused, and blnRegistered stays False.
        frm.cmdActivate.PerformClick()
        Assert.Equal("Invalid license information!", frm.lblWarning.Text)
        Assert.False(blnRegistered)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RemoveDropsTheSelectedFavorite()
        ' Favorites are lines joined by CRLF, each holding a site URL, a list title and a braced
        ' ID separated by semicolons.
        WriteToRegistry(RegistryHive.CurrentUser, KEY_PATH, "Favorites",
                        "http://127.0.0.1/sites/demo;Sales;{1}" & vbCrLf & "http://127.0.0.1/sites/demo;Tasks;{2}")
        Dim frm As New fFavorites
        frm.Show()
        Assert.Equal(2, frm.lvLists.Items.Count)

        ' Both selections are set explicitly, so only the second item is selected whatever the
        ' list view selected on Show.
        frm.lvLists.Items(1).Selected = True
        frm.lvLists.Items(0).Selected = False
        frm.cmdRemove.PerformClick()

        Assert.Equal(1, frm.lvLists.Items.Count)
        ' The stored value is rewritten with only the remaining line and no trailing line break.
        Assert.Equal("http://127.0.0.1/sites/demo;Sales;{1}", ReadFromRegistry(RegistryHive.CurrentUser, KEY_PATH, "Favorites", ""))
        frm.Close()
    End Sub
    ''' <summary>
    ''' New Hierarchy: level captions for the tool's subLoadDB, internal names after "|" for FromArray.
    ''' </summary>
    <Fact>
    Public Sub NewHierarchyGivesTheCompositeFormulaTheOthersRead()
        Dim objListFields As cSharePointFields = ListInGrid("Region_x;Region;Lookup;None;:Prod;Product;Choice;None;:Qty;Quantity;Number;Sum;")

        Dim frm As New fNewDimension
        frm.LoadTextFields(objListFields)
        frm.Show()
        ' Quantity, a summed Number field, is not offered as a hierarchy level.
        Assert.False(frm.cboField1.Items.Contains("Quantity"))
        Assert.False(frm.cboField2.Enabled)
        frm.txtDimensionName.Text = "Geo"
        frm.cboField1.SelectedItem = "Region"
        frm.cmdConfirm.PerformClick()
        Assert.Equal("You need to specify atleast two fields to continue", frm.lblWarning.Text)
        frm.cboField2.SelectedItem = "Product"
        ' The name check ignores case, so "region" clashes with the caption Region, and the
        ' warning quotes the name as typed.
        frm.txtDimensionName.Text = "region"
        frm.cmdConfirm.PerformClick()
        Assert.Equal("'region' already exists in the list! Specify another name.", frm.lblWarning.Text)
        frm.txtDimensionName.Text = "Geo"
        frm.cmdConfirm.PerformClick()
        Assert.Equal("COMPOSITE(Region,Product)", frm.Formula)
        ' DimensionFields repeats the formula's captions, then after "|" the matching internal
        ' names in the same order.
        Assert.Equal("COMPOSITE(Region,Product)|Region_x,Prod", frm.DimensionFields)
        frm.Close()

        ' One row shaped like a grid row for the new hierarchy; FromArray, given the list's
        ' fields, expands it into the hierarchy's own key followed by the internal names of its
        ' levels.
        Dim objRows(,) As Object = {{"Geo", "Composite Field", "Geo", "True", "None", frm.DimensionFields}}
        Dim objSelected As New cSharePointFields
        objSelected.FromArray(objRows, objListFields)
        Assert.Equal({"Geo", "Region_x", "Prod"}, objSelected.dicList.Keys)
        ' ToArray's rows, their flags numbers, read back.
        objSelected.FromArray(objListFields.ToArray, objListFields)
        ' The round trip through ToArray gives back every key of the list in its order.
        Assert.Equal({"Region_x", "Prod", "Qty"}, objSelected.dicList.Keys)
    End Sub

    ''' <summary>
    ''' New Calculated Field: with 2nd precedence the division's zero guard keeps the bracket closed.
    ''' </summary>
    <Fact>
    Public Sub NewCalculatedFieldGivesAFormulaWithBalancedBrackets()
        Dim objListFields As cSharePointFields = ListInGrid("Amt;Amount;Number;Sum;:Qty;Quantity;Number;Sum;:Cost;Cost;Currency;Sum;")
        Dim frm As New fNewCalculatedMember
        frm.LoadNumericFields(objListFields)
        frm.Show()
        ' An empty form warns about the caption first.
        frm.cmdAdd.PerformClick()
        Assert.Equal("Please specify a caption for this calculated field", frm.lblWarning.Text)

        frm.txtCaption.Text = "Ratio"
        frm.cboFirst.SelectedItem = "Amount"
        frm.cboOperator1.SelectedItem = "ADD"
        frm.cboSecond.SelectedItem = "Quantity"
        frm.cboOperator2.SelectedItem = "DIVIDE"
        frm.cboThird.SelectedItem = "Cost"
        frm.optPrecedence2.Checked = True
        frm.cmdAdd.PerformClick()
        ' Precedence 2 binds the second operator first, giving Amt + (Qty / Cost); the IIf guard
        ' tests the divisor Cost and yields 0 when it is zero. After "|" come the internal names,
        ' the precedence as 1 and the operators in order.
        Assert.Equal("CALCULATED(IIf(Cost<>0,Amt + (Qty / Cost), 0)) AS [Ratio]|Amt,Qty,Cost|1|ADD,DIVIDE", frm.CalculatedFormula)
        frm.Close()
    End Sub

    ''' <summary>
    ''' The list's fields as LoadFields leaves them in the main window's grid, where the dialogs look
    ''' up internal names and existing captions.
    ''' </summary>
    Private Function ListInGrid(ByVal strFields As String) As cSharePointFields
        Dim objListFields As New cSharePointFields
        objListFields.FromString(strFields)
        Dim frmFields As fMain = OLAPSPManager.My.MyProject.Forms.fMain
        frmFields.fps.MaxCols = 6
        ' MaxRows = 0 clears rows left in the shared fMain instance by earlier tests before
        ' SetArray writes the ToArray rows from cell (1,1).
        frmFields.fps.MaxRows = 0
        frmFields.fps.SetArray(1, 1, objListFields.ToArray)
        Return objListFields
    End Function

    <Fact>
    Public Sub ErrorReportOpensTheReportAsMail()
        Dim frm As New frmErrorReport
        frm.txtReport.Text = "At Line: 510"
        frm.Show()
        frm.cmdOpenEmail.PerformClick()
        ' Single fails if no open form, or more than one, has a txtMail control.
        Dim frmMail As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Controls.ContainsKey("txtMail"))
        Assert.Contains("To: errors@peldenor.net", frmMail.Controls("txtMail").Text)
        ' The report text ends the mail body unchanged.
        Assert.EndsWith("At Line: 510", frmMail.Controls("txtMail").Text)
        frmMail.Close()
        frm.Close()
    End Sub
End Class
