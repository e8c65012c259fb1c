Imports System.Reflection
Imports OLAPStatisticsForSharePoint

''' <summary>
''' Builds the statistics tool's window from data that the manager's own code writes; every
''' LoadedWindow call overwrites the shared database path in mMain.strFullAccessFilePath and the
''' field selection stored under "statisticstooltests".
''' </summary>
Public Class StatisticsToolTests

    ''' <summary>
    ''' Records separated by ":" with ";"-separated parts: internal name, caption, type, aggregate,
    ''' formula. Place composes Country and City, with captions before "|" and internal names after
    ''' it.
    ''' </summary>
    Private Const FIELDS As String = "Country;Country;Choice;None;:City;City;Choice;None;:Amount;Amount;Currency;Sum;:" &
                                     "Created;Created;DateTime;None;:Place;Place;Composite Field;None;COMPOSITE(Country,City)|Country,City"

    ''' <summary>
    ''' Writes a small list the way the manager's Run Statistics does (database file and field
    ''' selection in the registry), then loads it into a new window as the tool's start does, with
    ''' City across, Country down and the Amount (Sum) figures in grid and chart.
    ''' </summary>
    Private Function LoadedWindow() As frmMain
        Dim objFields As New OLAPSPManager.cSharePointFields
        objFields.FromString(FIELDS)
        Dim xmlRows As New Xml.XmlDocument
        ' Paris appears twice, 10 + 7 = 17, the France/Paris figure checked later; Germany has
        ' only Berlin, so its Lyon cell is empty.
        xmlRows.LoadXml("<data><row ows_Country=""France"" ows_City=""Paris"" ows_Amount=""10"" ows_Created=""2023-01-15 10:00:00""/>" &
                        "<row ows_Country=""France"" ows_City=""Lyon"" ows_Amount=""20"" ows_Created=""2023-02-20 11:00:00""/>" &
                        "<row ows_Country=""Germany"" ows_City=""Berlin"" ows_Amount=""5"" ows_Created=""2024-05-03 09:00:00""/>" &
                        "<row ows_Country=""France"" ows_City=""Paris"" ows_Amount=""7"" ows_Created=""2024-07-09 14:00:00""/></data>")
        Dim dicItems As New Dictionary(Of String, OLAPSPManager.cData)
        For Each xmlRow As Xml.XmlNode In xmlRows.DocumentElement.ChildNodes
            Dim objItem As New OLAPSPManager.cData
            objItem.FromXMLAttributes(xmlRow.Attributes, objFields)
            dicItems.Add(CStr(dicItems.Count + 1), objItem)
        Next
        ' The path must be set before subFillDataToDB, which writes the database file to it.
        OLAPSPManager.mMain.strFullAccessFilePath = IO.Path.Combine(IO.Path.GetTempPath(), "StatisticsToolTests.mdb")
        OLAPSPManager.mDBCode.subFillDataToDB(dicItems, objFields, New ProgressBar, New Label, False)
        ' The key matches the one passed to subLoadDB, so the window reads back this selection.
        OLAPSPManager.mMain.WriteFieldsToRegistry("statisticstooltests", objFields.ToStringRecord)

        Dim frm As New frmMain
        frm.subLoadDB(OLAPSPManager.mMain.strFullAccessFilePath, "statisticstooltests")
        ' City goes across the columns and Country down the rows.
        frm.ShowReportGrid2Dimensions1Measure("City", "Country", "Amount (Sum)")
        Return frm
    End Function

    ''' <summary>The text of the grid's cell in the row headed strRow and the column headed strColumn.</summary>
    Private Shared Function Figure(ByVal ctlGrid As Control, ByVal strRow As String, ByVal strColumn As String) As String
        Dim tblFigures As DataGridView = TryCast(ctlGrid, DataGridView)
        If tblFigures Is Nothing Then
            ' For any other control, its children are searched depth-first and the first match is
            ' returned; a DataGridView reached that lacks the heading or row makes First throw
            ' rather than letting the search move on.
            Return ctlGrid.Controls.Cast(Of Control).Select(Function(c) Figure(c, strRow, strColumn)).FirstOrDefault(Function(s) s IsNot Nothing)
        End If
        Dim objColumn As DataGridViewColumn = tblFigures.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = strColumn)
        ' Column 0 holds the row headings; CStr turns an empty cell's Nothing into "", which is
        ' how Germany/Lyon reads.
        Return CStr(tblFigures.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = strRow).Cells(objColumn.Index).Value)
    End Function

    ''' <summary>Runs a method of the window that its menus and events call.</summary>
    Private Shared Function Run(ByVal frm As frmMain, ByVal strMethod As String, ByVal ParamArray objArguments() As Object) As Object
        ' The name must match exactly one non-public instance method of frmMain.
        Return GetType(frmMain).GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, objArguments)
    End Function

    <Fact>
    Public Sub SelectNamesTheColumnTheManagerMadeForADottedField()
        ' The dot of the internal name Ext.Ref is dropped from the column name, and ItemID comes
        ' first.
        Assert.Equal("SELECT [ItemID], [ExtRef] FROM tblTable", New cSelectedFields().FromString("Ext.Ref;Reference;Text;None;"))
    End Sub

    <Fact>
    Public Sub LoadDBBuildsTheCubeFromTheManagersDatabase()
        Using frm As frmMain = LoadedWindow()
            Assert.True(frm.TolapCube1.Active)
            ' A count measure comes before Amount (Sum).
            Assert.Equal({"Items (Count)", "Amount (Sum)"}, frm.TolapGrid1.Measures.Select(Function(m) m.DisplayName))
            ' The DateTime field Created gives a "Day of the Week - Created" hierarchy besides its
            ' own, and the composite Place one of its own.
            For Each strHierarchy As String In {"Place", "Country", "City", "Amount", "Day of the Week - Created", "Created"}
                Assert.NotNull(frm.TolapChart1.Dimensions.FindHierarchyByDisplayName(strHierarchy))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SavedReportViewOpensBack()
        Dim strView As String = IO.Path.Combine(IO.Path.GetTempPath(), "StatisticsToolTests.olapreport")
        Using frm As frmMain = LoadedWindow()
            Run(frm, "SaveOLAPViewFile", strView)
            ' Empty names clear the grid, so the 17 read below can only come from the reopened
            ' file.
            frm.ShowReportGrid2Dimensions1Measure("", "", "")
            frm.OpenCustomReport(strView)
            Assert.Equal("17", Figure(frm.TolapGrid1, "France", "Paris | Amount (Sum)"))
            Assert.Equal("", Figure(frm.TolapGrid1, "Germany", "Lyon | Amount (Sum)"))
            Assert.Equal(strView, frm.sbBar2.Text)

            ' Save As cancelled writes nothing, not even to the file the dialog chose before.
            IO.File.Delete(strView)
            frm.SaveFileDialog1.FileName = strView
            ' AnswerDialog closes the first visible form that opens, cancelling Save As; the file
            ' deleted just before must still be absent.
            SharePointSite.AnswerDialog(Of Form)(Sub(f) f.Close())
            frm.SaveOLAPViewAsToolStripMenuItem.PerformClick()
            Assert.False(IO.File.Exists(strView))
        End Using
    End Sub

    ' The grid's layout goes to the chart, then the chart's back to the grid.
    <Fact>
    Public Sub SynchronizeCopiesTheLayoutToTheOtherView()
        Using frm As frmMain = LoadedWindow()
            ' The chart is emptied, so the figure read on the chart after synchronizing can only
            ' come from the grid's layout copied across.
            Run(frm, "ResetChart")
            frm.tcOLAP.SelectedIndex = 0
            ' Synchronizing from tab 0 copies the grid's layout to the chart and switches to tab
            ' 1.
            frm.SynchronizeChartGridToolStripMenuItem.PerformClick()
            Assert.Equal(1, frm.tcOLAP.SelectedIndex)
            ' The chart's categories are the grid's columns.
            Assert.Equal("17", Figure(frm.TolapChart1, "Paris", "France | Amount (Sum)"))

            Run(frm, "ResetGrid")
            frm.SynchronizeChartGridToolStripMenuItem.PerformClick()
            Assert.Equal(0, frm.tcOLAP.SelectedIndex)
            Assert.Equal("17", Figure(frm.TolapGrid1, "France", "Paris | Amount (Sum)"))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyClearsGridChartAndTheViewPath()
        Using frm As frmMain = LoadedWindow()
            ' Saving first leaves a path in sbBar2 for Empty to clear.
            Run(frm, "SaveOLAPViewFile", IO.Path.Combine(IO.Path.GetTempPath(), "StatisticsToolTests.olapreport"))
            frm.EmptyChartGridToolStripMenuItem.PerformClick()
            For Each ctlView As RadarSoft.WinForms.TOLAPControl In {frm.TolapGrid1, frm.TolapChart1}
                Assert.Empty(ctlView.AxesLayout.RowAxis.Concat(ctlView.AxesLayout.ColumnAxis))
                Assert.DoesNotContain(ctlView.Measures, Function(m) m.Visible)
            Next
            Assert.Equal("", frm.sbBar2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CloseCubeEmptiesTheViewsAndDeactivatesTheCube()
        Using frm As frmMain = LoadedWindow()
            frm.CloseCubeToolStripMenuItem.PerformClick()
            Assert.False(frm.TolapCube1.Active)
            Assert.Null(frm.TolapCube1.DataSource)
            Assert.Empty(frm.TolapGrid1.AxesLayout.RowAxis)
        End Using
    End Sub

    <Fact>
    Public Sub ExitDisposesTheWindow()
        ' Not in a Using block, since Exit disposes the window itself.
        Dim frm As frmMain = LoadedWindow()
        frm.ExitToolStripMenuItem.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

    ' Closing writes the layout files and the export options; a new window's Load reads them
    ' back unchanged, a font's fractional size included, in a locale with a decimal comma too.
    <Fact>
    Public Sub LayoutAndExportOptionsAreKeptBetweenRuns()
        Dim objCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE, 9.75 is written with a decimal comma, so the read-back must go through the
        ' same number format.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Using frm As New frmMain
            CType(frm.TolapGrid1.Controls(0), SplitContainer).SplitterDistance = 180
            frm.TolapGrid1.OLAPExport.Options.Title = "Sales by region"
            frm.TolapChart1.OLAPExport.Options.CellDataView.Font = New Font(FontFamily.GenericSansSerif, 9.75!, FontStyle.Bold)
            ' Calling OnFormClosing directly writes the settings without the window ever being
            ' shown.
            Run(frm, "OnFormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))
        End Using
        Using frm As New frmMain
            Run(frm, "OpenUISettings")
            Run(frm, "ReadSettingsFromRegistry")
            Assert.Equal(180, CType(frm.TolapGrid1.Controls(0), SplitContainer).SplitterDistance)
            Assert.Equal("Sales by region", frm.TolapGrid1.OLAPExport.Options.Title)
            Dim objFont As Font = frm.TolapChart1.OLAPExport.Options.CellDataView.Font
            Assert.Equal(9.75!, objFont.SizeInPoints)
            Assert.Equal(FontStyle.Bold, objFont.Style)
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = objCulture
    End Sub

    <Fact>
    Public Sub OfflineCubeOpensWithoutTheDatabase()
        Dim strCube As String = IO.Path.Combine(IO.Path.GetTempPath(), "StatisticsToolTests.offlinecube")
        ' Deleting first makes the Exists check below reflect this run only.
        IO.File.Delete(strCube)
        Using frm As frmMain = LoadedWindow()
            ' A cancelled Generate Offline Cube writes nothing, not even to the file chosen before.
            frm.SaveFileDialog1.FileName = strCube
            SharePointSite.AnswerDialog(Of Form)(Sub(f) f.Close())
            frm.GenerateOfflineCubeToolStripMenuItem.PerformClick()
            Assert.False(IO.File.Exists(strCube))
            ' SaveCompressed writes the cube directly, without the dialog.
            frm.TolapCube1.SaveCompressed(strCube)
        End Using
        ' With the database file gone, the new window can only get its data from the offline cube.
        IO.File.Delete(OLAPSPManager.mMain.strFullAccessFilePath)
        Using frm As New frmMain
            ' ShowOpenOfflineCubeFile returns True once the cube file is opened.
            Assert.True(CBool(Run(frm, "ShowOpenOfflineCubeFile", strCube)))
            frm.ShowReportGrid2Dimensions1Measure("City", "Country", "Amount (Sum)")
            Assert.Equal("17", Figure(frm.TolapGrid1, "France", "Paris | Amount (Sum)"))
        End Using
    End Sub

End Class
