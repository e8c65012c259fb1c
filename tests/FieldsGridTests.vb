Imports System.Reflection
Imports OLAPSPManager

''' <summary>
''' fMain's fields grid (fps) with the Regions list of the SharePoint stand-in, used the way a user
''' does: Retrieve, tick and choose in the grid, Run Statistics.
''' </summary>
Public Class FieldsGridTests
    Inherits SharePointSite

    ' Select All, Manager unticked by a click, Sum chosen for ID with the drop-down still open:
    ' Run Statistics stores exactly that, and a new Retrieve of the list puts it back into the grid.
    <Fact>
    Public Sub TickedFieldsAndChosenMeasureAreStoredAndRestored()
        ' Not shown: fMain's Load runs the trial check, which has run out for the test host's folder.
        Dim frm As New fMain
        frm.txtURL.Text = strBase & "/sites/demo/Lists/Regions/AllItems.aspx"
        Click(frm.cmdLoadURL, EventArgs.Empty, "OnClick")
        Dim fps As AxFPUSpreadADO.AxfpSpread = frm.fps
        ' The grid reports a check box click through its window, so it needs one.
        Dim hGrid As IntPtr = fps.Handle
        Assert.Equal({"ID", "Manager", "Region"}, {Cell(fps, 1, 1), Cell(fps, 1, 2), Cell(fps, 1, 3)})

        frm.chkAll.Checked = True
        Dim rect As Rectangle = fps.GetCellDisplayRectangle(3, 1, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rect.X + rect.Width \ 2, rect.Y + rect.Height \ 2, 0)
        Click(fps, e, "OnMouseDown", "OnMouseUp", "OnMouseClick")
        Application.DoEvents()
        Assert.Equal(Color.Gold, fps.Rows(1).Cells(0).Style.BackColor)

        fps.CurrentCell = fps.Rows(0).Cells(4)
        fps.BeginEdit(True)
        CType(fps.EditingControl, ComboBox).SelectedItem = "Sum"
        ' Runs to the end: the file is written; the statistics tool is not beside the test host.
        frm.btnRunStatistics.PerformClick()

        Dim strListURL As String = strBase & "/sites/demo/Regions"
        Assert.Equal("ID;ID;Counter;Sum;:Title;Region;Text;;", ReadFieldsFromRegistry(strListURL))
        Click(frm.cmdLoadURL, EventArgs.Empty, "OnClick")
        Assert.Equal({"1", "0", "1", "Sum"}, {Cell(fps, 4, 1), Cell(fps, 4, 2), Cell(fps, 4, 3), Cell(fps, 5, 1)})
        frm.Dispose()
    End Sub

    ' Raises what a click raises on a control of a form that is not shown.
    Private Sub Click(ByVal ctl As Control, ByVal e As EventArgs, ByVal ParamArray strMethods() As String)
        For Each strMethod As String In strMethods
            ctl.GetType.GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
        Next
    End Sub

    Private Function Cell(ByVal fps As AxFPUSpreadADO.AxfpSpread, ByVal intCol As Integer, ByVal intRow As Integer) As String
        Dim objValue As Object = Nothing
        fps.GetText(intCol, intRow, objValue)
        Return objValue
    End Function

End Class
