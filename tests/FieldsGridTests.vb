Imports OLAPSPManager

''' <summary>
''' fMain's fields grid (fps) with the Regions list of the SharePoint stand-in, used the way a user
''' does: Retrieve, tick and choose in the grid, Run Statistics.
''' </summary>
Public Class FieldsGridTests
    Inherits SharePointSite

    ' Run Statistics with nothing included warns. Select All, Manager unticked by a click, Sum
    ' chosen for ID with the drop-down still open: Run Statistics stores exactly that, and a new
    ' Retrieve of the list puts it back into the grid.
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

        frm.btnRunStatistics.PerformClick()
        Assert.Equal("You need to include a few fields to continue!", frm.lblWarning.Text)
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

        ' A run that fails, the site no longer answering, is reported and leaves Run Statistics working.
        objServer.Stop()
        AnswerDialog(Of frmErrorReport)(Sub(f) f.cmdClose.PerformClick())
        frm.btnRunStatistics.PerformClick()
        frm.lblWarning.Text = ""
        frm.chkAll.Checked = True
        frm.chkAll.Checked = False
        frm.btnRunStatistics.PerformClick()
        Assert.Equal("You need to include a few fields to continue!", frm.lblWarning.Text)
        frm.Dispose()
    End Sub

End Class
