' Loads a database of list items into a RadarSoft OLAP cube and shows it in a pivot grid and a
' chart that are both bound to that one cube. frmMain_Load takes a site key and a database path
' from the command line. subLoadDB then builds measures and hierarchies from a field list kept in
' the current user's registry under that key. Report views record where hierarchies and measures
' sit on the axes; they are saved to and read from XML files and replayed by the two Dynamic
' procedures. The cube itself can be saved or reopened as an offline cube file, and control
' layouts and export options persist across runs.
Option Explicit On

Imports RadarSoft

Public Class frmMain
    Private Const DB_ACCESS As String = "OSS.mdb"
    Dim objReportFolderNode As TreeNode
    ''' <summary>
    ''' Path of the report view file last opened or saved, or empty when there is none.
    ''' OpenCustomReport and SaveOLAPViewFile set it, and ShowReportGridDynamic shows it in sbBar2.
    ''' The Save menu passes it to SaveOLAPViewFile so that file is overwritten without a dialog.
    ''' EmptyGridChartReset and a measure mismatch clear it.
    ''' </summary>
    Private strCurrentActiveViewPath As String = ""

    ''' <summary>
    ''' Removes a single trailing slash or backslash so a file name can be appended after a fixed
    ''' "\". "C:\Data\" gives "C:\Data", and "C:\Data\\" keeps one backslash as "C:\Data\". An empty
    ''' string comes back empty, because Right returns "" and the Else branch copies it.
    ''' </summary>
    Public Function fncClearEndSlash(ByVal strPath As String) As String
        On Error Resume Next

100:

        If Microsoft.VisualBasic.Right(strPath, 1) = "/" Or Microsoft.VisualBasic.Right(strPath, 1) = "\" Then

110:
            fncClearEndSlash = Microsoft.VisualBasic.Left(strPath, Microsoft.VisualBasic.Len(strPath) - 1)

        Else

130:
            fncClearEndSlash = strPath
        End If
        Err.Clear()
    End Function

    ''' <summary>
    ''' Each close writes the grid and chart layout files and the export options. OpenUISettings and
    ''' ReadSettingsFromRegistry read them back on the next start.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveUISettings()

        SaveSettingsToRegistry()
    End Sub

    ''' <summary>
    ''' Expects the command line as "site|database path", with spaces in both parts written as
    ''' "*_*". For "MySite|C:\My*_*Files\list.mdb" the first part gives strSiteUrl "MySite" and the
    ''' second gives "C:\My Files\list.mdb", which subLoadDB opens. An empty command line skips
    ''' loading entirely and leaves an empty form, from which an offline cube can still be opened.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strSiteUrl As String = ""
        On Error GoTo L0
100:
        ' Layout files and export options are applied before any cube is built, so they are in
        ' place even when the command line turns out to be unusable.
        OpenUISettings()

105:
        ReadSettingsFromRegistry()

110:
        ' Command() gives the whole argument text after the program name as one string, so the "|"
        ' split below does the parsing and the shell does not.
        Dim rawstring As String = Microsoft.VisualBasic.Command()
130:
        If rawstring <> "" Then

140:
            Dim allparamsplit As Object = Split(rawstring, "|")
            ' With no "|" there is no database path: the guard below then asks for the Manager.
            rawstring = ""
150:
            ' i starts at 0, so the first part is the site key and every later part overwrites
            ' rawstring. With three parts, the third one becomes the database path.
            For Each varParam As Object In allparamsplit
160:
                If i = 0 Then
170:
                    strSiteUrl = DecodeParameterFriendly(CStr(varParam))
180:
                Else
190:
                    rawstring = DecodeParameterFriendly(CStr(varParam))
200:
                End If
210:
                i += 1
220:
            Next

230:
            ' Both parts must decode to non-empty text. "MySite" alone leaves rawstring empty and
            ' "|C:\a.mdb" leaves strSiteUrl empty; in either case only the message is shown and no
            ' database is opened.
            If rawstring = "" Or strSiteUrl = "" Then
240:
                MsgBox("Please run this statistics tool from the Manager dialog!", MsgBoxStyle.Critical)
250:
            Else
                ' sbBar1 keeps the site value for the whole session, while sbBar2 stays hidden
                ' until a report view file is opened or saved.
                sbBar1.Text = "SharePoint List: " & strSiteUrl
                sbBar2.Visible = False
260:
                ' The site value also serves as the registry subkey name, which selects the stored
                ' field list that subLoadDB reads.
                Call subLoadDB(rawstring, strSiteUrl)
270:

            End If
280:
        End If


        Exit Sub

        L0:
1210:
        ' Any failure during startup goes to the shared handler with this procedure's name, and
        ' the rest of Load is skipped.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.Load")

    End Sub
    ''' <summary>
    ''' Maps the function captions stored with a field to the cube's aggregate functions; for
    ''' example "Distinct Count" gives TFunction.DistinctCount. A caption outside the seven cases
    ''' leaves the return value unassigned, so the enum's default value comes back. subLoadDB only
    ''' calls this after ruling out blank and "NONE".
    ''' </summary>
    Function GetMeasureFunction(ByVal strFunctionDisplayName As String) As RadarSoft.Common.TFunction
        Select Case strFunctionDisplayName
            Case "Average"
                GetMeasureFunction = RadarSoft.Common.TFunction.Avg
            Case "Count"
                GetMeasureFunction = RadarSoft.Common.TFunction.Count
            Case "Distinct Count"
                GetMeasureFunction = RadarSoft.Common.TFunction.DistinctCount
            Case "Max"
                GetMeasureFunction = RadarSoft.Common.TFunction.Max
            Case "Min"
                GetMeasureFunction = RadarSoft.Common.TFunction.Min
            Case "Median"
                GetMeasureFunction = RadarSoft.Common.TFunction.Median
            Case "Sum"
                GetMeasureFunction = RadarSoft.Common.TFunction.Sum
        End Select

    End Function
    ''' <summary>
    ''' Replaces each space with "*_*" so a path can travel as one command-line token without
    ''' quotes: "C:\My Files\a.mdb" becomes "C:\My*_*Files\a.mdb". DecodeParameterFriendly reverses
    ''' it. The reversal is unambiguous for file paths because Windows file names cannot contain
    ''' "*".
    ''' </summary>
    Function EncodeParameterFriendly(ByVal strDBPath As String) As String
        EncodeParameterFriendly = Replace(strDBPath, " ", "*_*")
    End Function
    ''' <summary>
    ''' Inverse of EncodeParameterFriendly; frmMain_Load applies it to both command-line parts
    ''' before using them.
    ''' </summary>
    Function DecodeParameterFriendly(ByVal strRawPath As String) As String
        DecodeParameterFriendly = Replace(strRawPath, "*_*", " ")
    End Function
    ''' <summary>
    ''' Builds the cube from an Access database for the site key in CurrentFolderKey. The stored
    ''' field list is parsed into objSelectedFields, which also yields the query text, and the
    ''' query's result table becomes the cube's data source. A fixed item count measure is added
    ''' first. One pass over the fields then creates composite hierarchies, and a second pass adds
    ''' measures, date hierarchies and plain hierarchies. Finally the cube is activated and bound to
    ''' the grid and chart.
    ''' </summary>
    Public Sub subLoadDB(ByVal strDBPath As String, ByVal CurrentFolderKey As String)
        Dim objDataSet As New DataSet
        Dim objDataTable As New DataTable
        Dim ObjAccessConnection As New OleDb.OleDbConnection
        Dim objDataAdapter As OleDb.OleDbDataAdapter

        Dim CompositeHierarchy1, CompositeHierarchy2, CompositeHierarchy3, CompositeHierarchy4, CompositeHierarchy5 As WinForms.TCubeHierarchy
        Dim objTempHierarchy As WinForms.TCubeHierarchy
        Dim objSelectedFields As cSelectedFields
        Dim objTempMeasure As WinForms.TCubeMeasure
        Dim objTempField As cSelectedField
        Dim strSQL As String
        Dim strT, strTemp As String

        Const strCompositeHierarchy As String = "COMPOSITE"
        Const strCalculatedMeasure As String = "CALCULATED"
        Dim strHierarchyName As String
        Dim i, j As Integer
        Dim arrFieldSettings() As String

        strHierarchyName = ""

        j = 0

        On Error GoTo L0
100:
        ' End terminates the program here, so a wrong database path never reaches the query or the
        ' cube setup below.
        If Not My.Computer.FileSystem.FileExists(strDBPath) Then
110:
            MsgBox("The database does not exists!", MsgBoxStyle.OkOnly)
120:
            End
        End If
140:
150:
        ' The Jet 4.0 OLE DB provider reads .mdb files and exists only for 32-bit processes, so
        ' the program must run as 32-bit for this connection to open.
        ObjAccessConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDBPath

        Dim strRegValue As String
220:
        ' Each site keeps its own field list, stored as the Fields value under a subkey named
        ' after the site.
        strRegValue = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS\" & CurrentFolderKey, "Fields", "")
280:
        objSelectedFields = New cSelectedFields
290:
        ' FromString fills objSelectedFields.dicList with the parsed fields and also returns the
        ' query text run below, so the field list and the query columns come from the same stored
        ' string.
        strSQL = objSelectedFields.FromString(strRegValue)

230:
        ' With no stored field list no query runs, and the cube gets no data source and stays
        ' inactive. The grid and chart are still bound to it at the end.
        If strRegValue <> "" Then
160:
            objDataAdapter = New OleDb.OleDbDataAdapter(strSQL, ObjAccessConnection)
170:
            ' Fill opens the connection itself when it is closed and closes it again afterwards,
            ' so no explicit Open is needed.
            objDataAdapter.Fill(objDataSet)
180:
            If objDataSet.Tables.Count > 0 Then
190:
                objDataTable = objDataSet.Tables(0)
200:
                TolapCube1.DataSource = objDataTable

351:
                With TolapCube1
361:
                    ' This measure is added before any user field, so every cube loaded here has
                    ' "Items (Count)". The query is expected to return an ItemID column for it. An
                    ' empty DefaultFormat shows the counts without formatting.
                    objTempMeasure = .AddMeasure(objDataTable, "ItemID", "Items (Count)")
371:
                    objTempMeasure.DefaultFormat = ""
381:
                    objTempMeasure.AggregateFunction = RadarSoft.Common.TFunction.Count
391:
                End With
300:
                If objSelectedFields.dicList.Count > 0 Then

580:
                    ' First pass: only fields whose Settings contain COMPOSITE. The second pass
                    ' skips these fields, so their levels never also appear as plain hierarchies
                    ' in the Fields dimension.
                    For i = 1 To objSelectedFields.dicList.Count
590:
                        objTempField = CType(objSelectedFields.dicList(i), cSelectedField)

600:
                        If (InStr(objTempField.Settings, strCompositeHierarchy) > 0) Then
610:
                            ' The five slots are cleared for each composite field so that levels
                            ' from the previous field do not carry over into this field's
                            ' composite.
                            CompositeHierarchy1 = Nothing
620:
                            CompositeHierarchy2 = Nothing
630:
                            CompositeHierarchy3 = Nothing
640:
                            CompositeHierarchy4 = Nothing
650:
                            CompositeHierarchy5 = Nothing
680:
                            ' Settings have the form COMPOSITE(level names|column names). For
                            ' "COMPOSITE(Year,Month|colY,colM)" the two replaces leave
                            ' "Year,Month|colY,colM", and the split gives "Year,Month" as part 0
                            ' and "colY,colM" as part 1. Every ")" is removed, so a name may not
                            ' contain one.
                            strTemp = Replace(objTempField.Settings, strCompositeHierarchy & "(", "")
690:
                            strTemp = Replace(strTemp, ")", "")
700:                        arrFieldSettings = Split(strTemp, "|")
                            ' j keeps the n-th level name paired with the n-th column, so "Year"
                            ' is built on colY and "Month" on colM, all in a dimension named after
                            ' the field. If the column list is shorter than the name list, the
                            ' indexing fails and the whole load goes to the error handler. The
                            ' first empty slot fixes the composite's size: three levels leave slot
                            ' 4 empty, so a three-element array is passed. There are only five
                            ' slots, so a sixth level is added as a hierarchy but left out of the
                            ' composite.
                            j = 0
710:                        For Each strT In Split(arrFieldSettings(0), ",")
720:                            strHierarchyName = strT
730:                            objTempHierarchy = TolapCube1.AddHierarchy( _
                                                        objTempField.FieldName, _
                                                        objDataTable, _
                                                        Split(arrFieldSettings(1), ",")(j), _
                                                        "", _
                                                        strHierarchyName)
740:                            If CompositeHierarchy1 Is Nothing Then
750:                                CompositeHierarchy1 = objTempHierarchy
760:                            ElseIf CompositeHierarchy2 Is Nothing Then
770:                                CompositeHierarchy2 = objTempHierarchy
780:                            ElseIf CompositeHierarchy3 Is Nothing Then
790:                                CompositeHierarchy3 = objTempHierarchy
800:                            ElseIf CompositeHierarchy4 Is Nothing Then
810:                                CompositeHierarchy4 = objTempHierarchy
820:                            ElseIf CompositeHierarchy5 Is Nothing Then
830:                                CompositeHierarchy5 = objTempHierarchy
840:                            End If
850:                            j += 1
860:                        Next

870:                        If CompositeHierarchy3 Is Nothing Then
880:                            TolapCube1.MakeUpCompositeHierarchy(objTempField.FieldName, objTempField.FieldName, New WinForms.TCubeHierarchy() {CompositeHierarchy1, CompositeHierarchy2})
890:                        ElseIf CompositeHierarchy4 Is Nothing Then
900:                            TolapCube1.MakeUpCompositeHierarchy(objTempField.FieldName, objTempField.FieldName, New WinForms.TCubeHierarchy() {CompositeHierarchy1, CompositeHierarchy2, CompositeHierarchy3})
910:                        ElseIf CompositeHierarchy5 Is Nothing Then
920:                            TolapCube1.MakeUpCompositeHierarchy(objTempField.FieldName, objTempField.FieldName, New WinForms.TCubeHierarchy() {CompositeHierarchy1, CompositeHierarchy2, CompositeHierarchy3, CompositeHierarchy4})
930:                        Else
940:                            TolapCube1.MakeUpCompositeHierarchy(objTempField.FieldName, objTempField.FieldName, New WinForms.TCubeHierarchy() {CompositeHierarchy1, CompositeHierarchy2, CompositeHierarchy3, CompositeHierarchy4, CompositeHierarchy5})
                            End If
950:                    End If

960:                Next

310:
                    ' Second pass over the same list. Every named field that is not composite can
                    ' yield a measure, and then either date hierarchies or one hierarchy in the
                    ' Fields dimension, so a single field may appear both as a measure and as a
                    ' hierarchy.
                    For i = 1 To objSelectedFields.dicList.Count
320:
                        objTempField = CType(objSelectedFields.dicList(i), cSelectedField)
                        If (InStr(objTempField.Settings, strCompositeHierarchy) = 0) Then
330:
                            If objTempField.FieldName <> "" Then
340:
                                ' A field with a real function becomes a measure captioned with
                                ' that function. For example, caption "Size" with "Sum" becomes
                                ' the measure "Size (Sum)", aggregated with TFunction.Sum.
                                If Trim(objTempField.FunctionName) <> "" And UCase(objTempField.FunctionName) <> "NONE" Then
350:
                                    With TolapCube1
360:
                                        objTempMeasure = .AddMeasure(objDataTable, objTempField.FieldName, objTempField.FieldCaption & " (" & objTempField.FunctionName & ")")
370:
                                        objTempMeasure.DefaultFormat = ""
380:
                                        objTempMeasure.AggregateFunction = GetMeasureFunction(objTempField.FunctionName)
390:
                                    End With
400:
                                End If
401:
                                ' DateTime fields get the calendar hierarchies from
                                ' AddDateHierarchy instead of a plain hierarchy, so their raw
                                ' values never appear in the Fields dimension.
                                If objTempField.FieldType = "DateTime" Then
                                    AddDateHierarchy(objTempField.FieldName, objTempField.FieldCaption, objDataTable)
403:
                                Else
                                    ' A CALCULATED field without a function still gets a measure.
                                    ' It is captioned with the plain field caption and summed, so
                                    ' it can be shown in the data area.
                                    If (InStr(objTempField.Settings, strCalculatedMeasure) > 0) And (Trim(objTempField.FunctionName) = "" Or UCase(objTempField.FunctionName) = "NONE") Then
1110:
                                        objTempMeasure = TolapCube1.AddMeasure(objDataTable, objTempField.FieldName, objTempField.FieldCaption)
1120:
                                        objTempMeasure.DefaultFormat = ""
1130:
                                        objTempMeasure.AggregateFunction = RadarSoft.Common.TFunction.Sum
                                    End If
410:
420:
430:
440:
                                    ' Every other named, non-composite field becomes a hierarchy
                                    ' in the shared "Fields" dimension. Its caption is the field
                                    ' caption, which is the display name that report views later
                                    ' search for.
                                    Call TolapCube1.AddHierarchy("Fields", objDataTable, objTempField.FieldName, "", objTempField.FieldCaption)
450:
                                End If
460:
                            End If
                        End If
480:                Next
481:                If objSelectedFields.dicList.Contains("SenderEmailAddress") = True Then
482:                    TolapCube1.AddHierarchy("Derived Fields", objDataTable, "DomainName", "", "Sender Domain Name")
483:                End If

                    With TolapCube1
500:
                        ' The cube is activated only after every measure and hierarchy has been
                        ' declared, and only when the query returned a table and the field list
                        ' was not empty.
                        .Active = True
                    End With
                End If
            End If
        End If
1070:
        ' The grid and chart share this cube, so both always show the same data. These bindings
        ' run on every path that does not fail, including when no data was loaded.
        TolapChart1.Cube = TolapCube1
1080:
        TolapGrid1.Cube = TolapCube1
1090:
        TolapGrid1.ShowToolbox = True
1100:
        TolapChart1.ShowToolbox = True
        ' Fill has already closed the connection it opened, so this Close only matters if the
        ' connection was left open.
        ObjAccessConnection.Close()
        Exit Sub
        L0:
1210:
        ' A failure anywhere above skips the bindings, so the grid and chart are not attached to
        ' this cube.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.LoadDB")
    End Sub
    ''' <summary>
    ''' Adds nine calendar hierarchies over one date column. They all go in a dimension named by the
    ''' display name, and each is captioned "&lt;level&gt; - &lt;caption&gt;". For caption "Created"
    ''' this gives "Year - Created" through "Hour - Created".
    ''' </summary>
    Private Sub AddDateHierarchy(ByVal strFieldName As String, ByVal strDisplayName As String, ByRef Mytable As DataTable)
        With TolapCube1
            .AddBIHierarchy(strDisplayName, Mytable, "Year - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.Year)
            .AddBIHierarchy(strDisplayName, Mytable, "Quarter - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.Quarter)
            .AddBIHierarchy(strDisplayName, Mytable, "Month - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.MonthOfYear)
            .AddBIHierarchy(strDisplayName, Mytable, "Day of the Week - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.DayOfWeek)
            .AddBIHierarchy(strDisplayName, Mytable, "Day of the Month - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.DayOfMonth)
            .AddBIHierarchy(strDisplayName, Mytable, "Day of the Year - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.DayOfYear)
            .AddBIHierarchy(strDisplayName, Mytable, "Week Of the year - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.WeekOfYear)
            .AddBIHierarchy(strDisplayName, Mytable, "Month Number - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.MonthNumber)
            .AddBIHierarchy(strDisplayName, Mytable, "Hour - " & strDisplayName, strFieldName, RadarSoft.Common.TBIMembersType.Hour)
            ' The composite is assembled from captions, so these strings must match the ones
            ' passed to AddBIHierarchy above exactly. For "Created" it drills down Year, Quarter,
            ' Month, Day of the Month and Hour. Day of week, day of year, week of year and month
            ' number stay as separate hierarchies.
            .MakeUpCompositeHierarchy(strDisplayName, strDisplayName, New String() { _
                                      "Year - " & strDisplayName, _
                                      "Quarter - " & strDisplayName, _
                                      "Month - " & strDisplayName, _
                                      "Day of the Month - " & strDisplayName, _
                                      "Hour - " & strDisplayName})
        End With
    End Sub


    Private Sub TolapCube1_OnCalculateField(ByVal Sender As Object, ByVal e As RadarSoft.WinForms.Desktop.TCalculateFieldArgs) Handles TolapCube1.OnCalculateField
        On Error GoTo L0

        Exit Sub
        L0:
150:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.TolapCube1_OnCalculateField")
    End Sub

    ''' <summary>
    ''' Empties the grid without touching the cube: every hierarchy is taken out of both the column
    ''' and the row area, and every measure is hidden. Resume Next lets the loops continue past any
    ''' single PivotingOut call that fails.
    ''' </summary>
    Private Sub ResetGrid()
        On Error Resume Next
100:
        For Each objDimension As WinForms.TDimension In TolapGrid1.Dimensions
110:
            For Each objHierarchy As WinForms.THierarchy In objDimension.Hierarchies
120:
130:
                TolapGrid1.PivotingOut(objHierarchy, RadarSoft.Common.TLayoutArea.ColumnArea)
140:
                TolapGrid1.PivotingOut(objHierarchy, RadarSoft.Common.TLayoutArea.RowArea)
150:
            Next
160:
        Next

170:
        ' Measures are only hidden, not removed, so the report procedures can make them visible
        ' again by display name.
        For Each objMeasure As WinForms.TMeasure In TolapGrid1.Measures
180:
            objMeasure.Visible = False
190:
        Next
200:
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Shows one hierarchy on the grid columns, another on the rows and one measure, then builds
    ''' the matching chart. All three arguments are display names. Any name that is not found is
    ''' skipped without a message, so a misspelled name gives a partly empty report.
    ''' </summary>
    Sub ShowReportGrid2Dimensions1Measure(ByVal sDimension1 As String, ByVal sDimension2 As String, ByVal sMeasure As String, Optional ByVal blnRow As Boolean = False)

100:
        ' The reset runs before the handler is set and uses its own Resume Next, so a failure
        ' while clearing never reaches this procedure's error handler.
        ResetGrid()

110:
        On Error GoTo L0

120:
        ' Doing the pivoting between BeginUpdate and EndUpdate lets the grid redraw once at the
        ' end instead of after each step.
        TolapGrid1.BeginUpdate()

150:
        ' sDimension2 goes to the rows and sDimension1 to the columns. Both are appended with
        ' PivotingLast into areas the reset has just emptied.
        Dim objHierarchy As WinForms.THierarchy = TolapGrid1.Dimensions.FindHierarchyByDisplayName(sDimension2)

170:
        If objHierarchy IsNot Nothing Then
180:
            TolapGrid1.PivotingLast(objHierarchy, RadarSoft.Common.TLayoutArea.RowArea)
190:
        End If
210:
        objHierarchy = TolapGrid1.Dimensions.FindHierarchyByDisplayName(sDimension1)
220:
        If objHierarchy IsNot Nothing Then
230:
            TolapGrid1.PivotingLast(objHierarchy, RadarSoft.Common.TLayoutArea.ColumnArea)
240:
        End If

260:
        Dim objMeasure As WinForms.TMeasure = TolapGrid1.Measures.FindByDisplayName(sMeasure)

270:
        If objMeasure IsNot Nothing Then
280:
            objMeasure.Visible = True
290:
        End If

310:
        ' The chart is rebuilt with the same names inside the grid's update block. blnRow only
        ' affects where the chart puts the measure.
        ShowReportChart2Dimensions1Measure(sDimension1, sDimension2, sMeasure, blnRow)

320:
        TolapGrid1.EndUpdate()
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.ShowReportGrid2Dimensions1Measure")
    End Sub
    ''' <summary>
    ''' Clears the chart. Hierarchies and measures are both taken out of the series and the
    ''' categories areas, because the chart procedures place measures on those areas too. Errors
    ''' from single calls are ignored so that every item is tried.
    ''' </summary>
    Private Sub ResetChart()
        On Error Resume Next
100:
        For Each objDimension As WinForms.TDimension In TolapChart1.Dimensions
110:
            For Each objHierarchy As WinForms.THierarchy In objDimension.Hierarchies
120:
                TolapChart1.PivotingOut(objHierarchy, RadarSoft.Common.TLayoutArea.SeriesArea)
130:
                TolapChart1.PivotingOut(objHierarchy, RadarSoft.Common.TLayoutArea.CategoriesArea)
140:
            Next
150:
        Next

180:
        For Each objMeasure As WinForms.TMeasure In TolapChart1.Measures
190:
            TolapChart1.PivotingOut(objMeasure, RadarSoft.Common.TLayoutArea.SeriesArea)
200:
            TolapChart1.PivotingOut(objMeasure, RadarSoft.Common.TLayoutArea.CategoriesArea)
210:
        Next

220:
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Chart counterpart of the two-dimension grid report: sDimension2 goes to categories and
    ''' sDimension1 to series. The measure goes to categories when blnRow is True and to series
    ''' otherwise, and is then made visible. Unknown names are skipped silently.
    ''' </summary>
    Sub ShowReportChart2Dimensions1Measure(ByVal sDimension1 As String, ByVal sDimension2 As String, ByVal sMeasure As String, Optional ByVal blnRow As Boolean = False)

100:
        ResetChart()

110:
        On Error GoTo L0

120:
        TolapChart1.BeginUpdate()

160:
        Dim objHierarchy As WinForms.THierarchy = TolapChart1.Dimensions.FindHierarchyByDisplayName(sDimension2)

180:
        If objHierarchy IsNot Nothing Then
190:
            TolapChart1.PivotingLast(objHierarchy, RadarSoft.Common.TLayoutArea.CategoriesArea)
200:
        End If
220:
        objHierarchy = TolapChart1.Dimensions.FindHierarchyByDisplayName(sDimension1)
230:
        If objHierarchy IsNot Nothing Then
240:
            TolapChart1.PivotingLast(objHierarchy, RadarSoft.Common.TLayoutArea.SeriesArea)
260:
        End If

280:
        Dim objMeasure As WinForms.TMeasure = TolapChart1.Measures.FindByDisplayName(sMeasure)

290:
        If objMeasure IsNot Nothing Then
            If blnRow = True Then
                TolapChart1.Pivoting(objMeasure, RadarSoft.Common.TLayoutArea.CategoriesArea)
            Else
                TolapChart1.Pivoting(objMeasure, RadarSoft.Common.TLayoutArea.SeriesArea)
            End If
300:
310:
            objMeasure.Visible = True
320:
        End If

340:
        TolapChart1.EndUpdate()
        Exit Sub
        L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmMain.ShowReportChart2Dimensions1Measure")
    End Sub

    ''' <summary>
    ''' Same as ShowReportChart2Dimensions1Measure with blnRow False: the measure always goes to the
    ''' series area.
    ''' </summary>
    Sub ShowReportChart2Dimensions1Measure_Col(ByVal sDimension1 As String, ByVal sDimension2 As String, ByVal sMeasure As String)

100:
        ResetChart()

110:
        On Error GoTo L0

120:
        TolapChart1.BeginUpdate()

160:
        Dim objHierarchy As WinForms.THierarchy = TolapChart1.Dimensions.FindHierarchyByDisplayName(sDimension2)

180:
        If objHierarchy IsNot Nothing Then
190:
            TolapChart1.PivotingLast(objHierarchy, RadarSoft.Common.TLayoutArea.CategoriesArea)
200:
        End If
220:
        objHierarchy = TolapChart1.Dimensions.FindHierarchyByDisplayName(sDimension1)
230:
        If objHierarchy IsNot Nothing Then
240:
            TolapChart1.PivotingLast(objHierarchy, RadarSoft.Common.TLayoutArea.SeriesArea)
260:
        End If

280:
        Dim objMeasure As WinForms.TMeasure = TolapChart1.Measures.FindByDisplayName(sMeasure)

290:
        If objMeasure IsNot Nothing Then

300:
            TolapChart1.Pivoting(objMeasure, RadarSoft.Common.TLayoutArea.SeriesArea)
310:
            objMeasure.Visible = True
320:
        End If

340:
        TolapChart1.EndUpdate()
        Exit Sub
        L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmMain.ShowReportChart2Dimensions1Measure")
    End Sub
    ''' <summary>
    ''' Replays a saved view on the chart. Each hierarchy's placement follows its saved axis flag,
    ''' but blnChartMode changes what the flag means. In a chart-mode view, False means categories
    ''' and True means series. In a grid-mode view, True (grid columns) means categories and False
    ''' (grid rows) means series. Categories are appended with PivotingLast, and series are inserted
    ''' with PivotingFirst. Unknown display names are skipped without a message.
    ''' </summary>
    Sub ShowReportChartDynamic(ByVal colHierarchy As cViewFields, ByVal colMeasure As cViewFields, ByVal blnChartMode As Boolean)
        On Error GoTo L0


100:
        ResetChart()

110:
        TolapChart1.BeginUpdate()

        Dim objViewField As cViewField
        Dim vtTEMP As Object
        Dim pObjHier As WinForms.THierarchy
        Dim pObjMeasure As WinForms.TMeasure

130:
        For Each vtTEMP In colHierarchy.dicList
135:
            objViewField = CType(vtTEMP, cViewField)
137:
            If objViewField IsNot Nothing Then
140:
                pObjHier = TolapChart1.Dimensions.FindHierarchyByDisplayName(objViewField.DisplayName)

150:
                If pObjHier IsNot Nothing Then

155:
                    ' Example: a grid-mode view with "Region" on the grid rows and "Year -
                    ' Created" on the columns puts Region in series and Year - Created in
                    ' categories.
                    If blnChartMode = True Then
160:
                        If objViewField.IsColumnField = False Then

170:
                            TolapChart1.PivotingLast(pObjHier, RadarSoft.Common.TLayoutArea.CategoriesArea)
190:
                        Else

200:
                            TolapChart1.PivotingFirst(pObjHier, RadarSoft.Common.TLayoutArea.SeriesArea)
220:
                        End If
230:
                    Else
240:
                        If objViewField.IsColumnField = True Then
250:
                            TolapChart1.PivotingLast(pObjHier, RadarSoft.Common.TLayoutArea.CategoriesArea)
260:
                        Else
270:
                            TolapChart1.PivotingFirst(pObjHier, RadarSoft.Common.TLayoutArea.SeriesArea)
280:
                        End If
290:
                    End If
330:
                End If
            End If
340:
        Next
370:
        ' For measures, SaveOLAPViewFile stores the inverse of visibility in the axis flag. In
        ' chart mode, a measure that was visible when the view was saved therefore goes to series,
        ' and a hidden one goes to categories. In grid mode every measure goes to categories.
        ' Every measure that is found is then made visible.
        For Each vtTEMP In colMeasure.dicList
380:
            objViewField = CType(vtTEMP, cViewField)
390:
            pObjMeasure = TolapChart1.Measures.FindByDisplayName(objViewField.DisplayName)
400:
            ' A measure missing from the cube is skipped. MeasurePosition is written to the layout
            ' of the chart that owns the measure, so when there are several measures the value
            ' from the last one in the list is the one that remains.
            If pObjMeasure IsNot Nothing Then
                If blnChartMode = True Then
410:
                    If objViewField.IsColumnField = False Then
420:
                        TolapChart1.Pivoting(pObjMeasure, RadarSoft.Common.TLayoutArea.SeriesArea)
430:
                    Else
440:
                        TolapChart1.Pivoting(pObjMeasure, RadarSoft.Common.TLayoutArea.CategoriesArea)
                    End If
470:
                Else
480:
                    TolapChart1.Pivoting(pObjMeasure, RadarSoft.Common.TLayoutArea.CategoriesArea)
                End If
500:
510:                pObjMeasure.Grid.AxesLayout.MeasurePosition = CType(objViewField.MeasurePosition, RadarSoft.Common.TMeasurePosition)
570:
                pObjMeasure.Visible = True
580:            End If
590:        Next
620:        TolapChart1.EndUpdate()

        Exit Sub
        L0:
640:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmMain.ShowReportChartDynamic")
    End Sub
    ''' <summary>
    ''' Replays a saved view on the grid. Each hierarchy is pivoted into the row or column area at
    ''' its saved index. The axis flag is read as is for grid-mode views and swapped for chart-mode
    ''' views. Hierarchies that are not found are skipped quietly. The first measure that is not
    ''' found stops the measure loop with a message.
    ''' </summary>
    Sub ShowReportGridDynamic(ByVal colHierarchy As cViewFields, ByVal colMeasure As cViewFields, ByVal blnChartMode As Boolean)
        On Error GoTo L0

100:
        ResetGrid()
110:
        TolapGrid1.BeginUpdate()

        Dim objViewField As cViewField
        Dim vtTEMP As Object
        Dim pObjHier As WinForms.THierarchy
        Dim pObjMeasure As WinForms.TMeasure

130:
        For Each vtTEMP In colHierarchy.dicList
135:
            objViewField = CType(vtTEMP, cViewField)
140:
            pObjHier = TolapGrid1.Dimensions.FindHierarchyByDisplayName(objViewField.DisplayName)
150:
            If pObjHier IsNot Nothing Then
155:
                If blnChartMode = False Then
160:
                    If objViewField.IsColumnField = False Then
170:
                        ' The saved index is the hierarchy's position within its area. A view with
                        ' "Region" at row index 0 and "Year - Created" at row index 1 therefore
                        ' rebuilds the rows in that order.
                        TolapGrid1.Pivoting(pObjHier, RadarSoft.Common.TLayoutArea.RowArea, CType(objViewField.IndexNumber, Short))
190:
                    Else
200:
                        TolapGrid1.Pivoting(pObjHier, RadarSoft.Common.TLayoutArea.ColumnArea, CType(objViewField.IndexNumber, Short))
220:
                    End If
230:
                Else
240:
                    If objViewField.IsColumnField = True Then
250:
                        TolapGrid1.Pivoting(pObjHier, RadarSoft.Common.TLayoutArea.RowArea, CType(objViewField.IndexNumber, Short))
260:
                    Else
270:
                        TolapGrid1.Pivoting(pObjHier, RadarSoft.Common.TLayoutArea.ColumnArea, CType(objViewField.IndexNumber, Short))
280:
                    End If
290:
                End If
300:
            End If
340:
        Next
370:
        ' Each measure found in the cube is made visible and refreshes the view path shown in
        ' sbBar2. OpenCustomReport sets that path before calling here.
        For Each vtTEMP In colMeasure.dicList
380:
            objViewField = CType(vtTEMP, cViewField)
390:
            pObjMeasure = TolapGrid1.Measures.FindByDisplayName(objViewField.DisplayName)
            If pObjMeasure IsNot Nothing Then
400:
                pObjMeasure.Grid.AxesLayout.MeasurePosition = CType(objViewField.MeasurePosition, RadarSoft.Common.TMeasurePosition)
410:
                If pObjMeasure IsNot Nothing Then
420:
                    pObjMeasure.Visible = True
430:
                End If
                sbBar2.Text = strCurrentActiveViewPath
                sbBar2.Visible = True
            Else
                ' A missing measure means the view file does not fit this cube. The view path is
                ' forgotten, so the Save menu will ask for a file instead of overwriting this one.
                ' The message names the missing measure, and measures already shown stay visible.
                ' OpenCustomReport still replays the chart afterwards.
                strCurrentActiveViewPath = ""
                sbBar2.Text = ""
                sbBar2.Visible = False
                MsgBox("The dimensions in this report view file do not match up with the current cube structure." & vbNewLine & "Error: '" & objViewField.DisplayName & "' is not available in the cube structure!", MsgBoxStyle.Exclamation, "OLAP Statistics for Sharepoint")
                Exit For
            End If
440:
        Next
460:
        TolapGrid1.EndUpdate()

        Exit Sub
        L0:
480:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmMain.ShowReportGridDynamic")
    End Sub

    ''' <summary>
    ''' Places the tab control below the tool strip, filling the form's width and the height above
    ''' the status bar. For an 800 by 600 form with tsOLAP at top 24 and height 25, and a status bar
    ''' 22 high: Top is 49, Width is 794, and Height is 600 - 24 - 25 - 32 - 22 = 497.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A minimized form is skipped, so the last layout stays in place until the window is
        ' restored.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        On Error Resume Next

        tcOLAP.Top = tsOLAP.Top + tsOLAP.Height
        tcOLAP.Left = 0
        tcOLAP.Width = Me.Width - 3 * 2
        tcOLAP.Height = Me.Height - tsOLAP.Top - tsOLAP.Height - 32 - sb.Height

        Err.Clear()

    End Sub

    Private Sub LoadOfflineCubeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadOfflineCubeToolStripMenuItem.Click
        ShowOpenOfflineCubeFile()
    End Sub
    ''' <summary>
    ''' With no argument the user picks a file; a given path skips the dialog. Returns True only
    ''' when the file existed, loaded, and the cube became active again. Cancelling, a missing file
    ''' or any error returns False.
    ''' </summary>
    Private Function ShowOpenOfflineCubeFile(Optional ByVal strCubeFilePath As String = "") As Boolean
        On Error GoTo L0
        Dim strT As String
10:
        strT = ""
20:
        If strCubeFilePath = "" Then
30:
            With OpenFileDialog1
40:
                .Filter = "Offline Cube file (*.offlinecube)|*.offlinecube"
50:
                .FilterIndex = 0
60:
                .Multiselect = False
70:
                If .ShowDialog() = DialogResult.OK Then
80:
                    strT = .FileName
                End If
            End With
8100:
        Else
8101:
            strT = strCubeFilePath
90:
        End If

100:
        ShowOpenOfflineCubeFile = False
110:
        If strT <> "" Then
120:
            If My.Computer.FileSystem.FileExists(strT) = True Then
150:
                ' Both views are cleared before the cube is replaced, so no hierarchy or measure
                ' from the old cube stays pivoted.
                ResetGrid()
160:
                ResetChart()

250:
                ' The cube is switched off while its definition and data are loaded from the file,
                ' then switched on again. The grid and chart are rebound and refreshed afterwards
                ' so they show it.
                TolapCube1.Active = False
240:
                TolapCube1.Load(strT)
241:
                TolapCube1.Active = True
260:
                TolapGrid1.Cube = TolapCube1

270:
                TolapGrid1.Refresh()
280:
                TolapChart1.Cube = TolapCube1
290:
                TolapChart1.Refresh()
310:
                ShowOpenOfflineCubeFile = True

            End If
        End If
        Exit Function
        L0:
210:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.ShowOpenOfflineCubeFile")
        ShowOpenOfflineCubeFile = False
    End Function
    Private Sub LoadReportViewFromFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadReportViewFromFileToolStripMenuItem.Click
        Call ShowOpenReportViewFromFile()
    End Sub
    ''' <summary>
    ''' Opens a report view file chosen by the user. Cancelling, or picking a file that no longer
    ''' exists, does nothing.
    ''' </summary>
    Private Sub ShowOpenReportViewFromFile()
        On Error GoTo L0
        Dim strT As String
10:
        strT = ""
20:
        With OpenFileDialog1
30:
            .Filter = "OLAP Report View (*.olapreport)|*.olapreport"
40:
            .FilterIndex = 0
50:
            .Multiselect = False
60:
            If .ShowDialog() = DialogResult.OK Then
70:
                strT = .FileName
            End If
        End With
90:
        If strT <> "" Then
100:
            If My.Computer.FileSystem.FileExists(strT) = True Then
110:
                Call OpenCustomReport(strT)
120:
            End If
        End If

        Exit Sub
        L0:
130:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.ShowOpenReportViewFromFile")

    End Sub
    ''' <summary>
    ''' Reads a report view file from its first DIMENSIONS element and first MEASURES element,
    ''' wherever they are in the document. Each child node of those elements describes one field,
    ''' and cViewField.FromText parses its inner text. The view is applied only when both lists have
    ''' entries, to the grid first and then to the chart. blnChartMode stays False, so both replays
    ''' use their grid-mode reading of the axis flag.
    ''' </summary>
    Sub OpenCustomReport(ByVal strFullReportPath As String)

        Dim colViewHierarchyTemp As New cViewFields
        Dim colViewMeasureTemp As New cViewFields
        Dim blnChartMode As Boolean = False
        Dim strReportInformation As String = ""
        Dim strType As String = ""
        Dim i As Integer
        Dim xmlNode As Xml.XmlNode
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlDoc As New Xml.XmlDocument

        On Error GoTo L0

        blnChartMode = False
        strReportInformation = ""
30:
        If My.Computer.FileSystem.FileExists(strFullReportPath) = True Then
            ' With no resolver, any DTDs or external entities the file refers to are not fetched
            ' during loading.
            xmlDoc.XmlResolver = Nothing
40:
            xmlDoc.Load(strFullReportPath)
            Dim objViewHier As cViewField

180:
            xmlNodeList = xmlDoc.GetElementsByTagName("DIMENSIONS")
190:
            If Not xmlNodeList Is Nothing Then
200:
                If xmlNodeList.Count > 0 Then
210:
                    ' Every child node counts, so the file is expected to hold only field elements
                    ' under DIMENSIONS and MEASURES. A comment node placed there would also be
                    ' passed to FromText.
                    i = xmlNodeList.Item(0).ChildNodes.Count
220:
                    For j As Integer = 0 To i - 1
230:
                        xmlNode = xmlNodeList.Item(0).ChildNodes.Item(j)
240:
                        objViewHier = New cViewField
250:
                        ' FromText is the reverse of the cViewField.ToText call that
                        ' SaveCustomReport uses to write each element's text.
                        objViewHier.FromText(xmlNode.InnerText)
260:
                        If Trim(colViewHierarchyTemp.dicList.Contains(objViewHier.DisplayName)) <> "" Then
270:
                            colViewHierarchyTemp.dicList.Add(objViewHier, objViewHier.DisplayName, _
                                                                              Nothing, Nothing)

280:
                        End If
290:
                    Next
300:
                End If
310:
            End If
320:
            xmlNodeList = xmlDoc.GetElementsByTagName("MEASURES")
330:
            If Not xmlNodeList Is Nothing Then
340:
                If xmlNodeList.Count > 0 Then
350:
                    i = xmlNodeList.Item(0).ChildNodes.Count
360:
                    For j As Integer = 0 To i - 1
370:
                        xmlNode = xmlNodeList.Item(0).ChildNodes.Item(j)
380:
                        objViewHier = New cViewField
390:
                        objViewHier.FromText(xmlNode.InnerText)
400:
                        If Trim(colViewMeasureTemp.dicList.Contains(objViewHier.DisplayName)) <> "" Then
420:
                            colViewMeasureTemp.dicList.Add(objViewHier, objViewHier.DisplayName, _
                                                                              Nothing, Nothing)
430:
                        End If
                    Next
                End If
            End If
450:
            xmlDoc = Nothing

900:
            ' A file with hierarchies but no measures, or with measures but no hierarchies, is
            ' read but leaves the current grid and chart unchanged.
            If colViewHierarchyTemp.dicList.Count > 0 And colViewMeasureTemp.dicList.Count > 0 Then
                ' The path must be set before the grid replay, because ShowReportGridDynamic
                ' copies it into sbBar2 for each measure it finds.
                strCurrentActiveViewPath = strFullReportPath
920:
                Call ShowReportGridDynamic(colViewHierarchyTemp, colViewMeasureTemp, blnChartMode)
930:
                Call ShowReportChartDynamic(colViewHierarchyTemp, colViewMeasureTemp, blnChartMode)

940:
            End If

950:
        End If
960:
        colViewHierarchyTemp = Nothing
970:
        colViewMeasureTemp = Nothing

        Exit Sub
        L0:
990:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmMain.OpenCustomReport")
    End Sub
    ''' <summary>
    ''' Returns the path picked in the save dialog, or an empty string on cancel or error.
    ''' OverwritePrompt makes the dialog ask before an existing file is replaced.
    ''' </summary>
    Private Function ShowSaveReportViewToFile() As String
        On Error GoTo L0
        Dim strT As String
10:
        strT = ""
20:
        With SaveFileDialog1
30:
            .Filter = "OLAP Report View (*.olapreport)|*.olapreport"
40:
            .FilterIndex = 0
50:                .OverwritePrompt = True
60:
            If .ShowDialog() = DialogResult.OK Then
70:
                strT = .FileName
            End If
        End With
100:
        ShowSaveReportViewToFile = strT

        Exit Function
        L0:
110:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.ShowSaveReportViewToFile")
        ShowSaveReportViewToFile = ""
    End Function
    Private Sub SaveOLAPViewAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveOLAPViewAsToolStripMenuItem.Click
        'save report view file
        Call SaveOLAPViewFile()
    End Sub
    ''' <summary>
    ''' Captures the layout of the tab currently on screen and writes it as a report view. With a
    ''' path it overwrites that file; without one it asks for a path. Nothing is written unless at
    ''' least one placed hierarchy and one active measure were found.
    ''' </summary>
    Private Sub SaveOLAPViewFile(Optional ByVal strCurrentViewPath As String = "")
        Dim colViewHierarchyTemp As New cViewFields
        Dim colViewMeasureTemp As New cViewFields
        Dim objHierarchies As WinForms.TDimensions = Nothing
        Dim objMeasures As WinForms.TMeasures = Nothing
        Dim objViewHier As cViewField
        Dim blnChartMode As Boolean = False
        Dim strReportInformation As String = ""
        Dim i As Integer
        On Error GoTo L0


10:
        ' The tab is identified by its caption, so the tab texts must stay "Chart" and "Grid". Any
        ' other caption leaves objHierarchies as Nothing, and the For Each below then fails into
        ' the error handler.
        If tcOLAP.SelectedTab.Text = "Chart" Then
20:
            objHierarchies = TolapChart1.Dimensions
30:
            objMeasures = TolapChart1.Measures
            blnChartMode = True
40:
        ElseIf tcOLAP.SelectedTab.Text = "Grid" Then
50:
            objHierarchies = TolapGrid1.Dimensions
60:
            objMeasures = TolapGrid1.Measures
            blnChartMode = False
70:
        End If

100:
        For Each objTempDimension As WinForms.TDimension In objHierarchies
110:
            For Each objHier As WinForms.THierarchy In objTempDimension.Hierarchies
120:
                ' Hidden hierarchies and those in state None are not recorded. Every other
                ' hierarchy stores its display name, its axis and its position on that axis.
                If Not (objHier.State = RadarSoft.Common.THierarchyState.Hidden Or objHier.State = RadarSoft.Common.THierarchyState.None) Then
                    objViewHier = New cViewField
                    objViewHier.DisplayName = objHier.DisplayName
                    ' The column axis is checked first. A hierarchy that is on neither axis keeps
                    ' whatever axis flag and index a new cViewField starts with.
                    If objTempDimension.Grid.AxesLayout.ColumnAxis.Contains(objHier) Then
                        objViewHier.IsColumnField = True
                        objViewHier.IndexNumber = objTempDimension.Grid.AxesLayout.ColumnAxis.IndexOf(objHier)
                    ElseIf objTempDimension.Grid.AxesLayout.RowAxis.Contains(objHier) Then
                        objViewHier.IsColumnField = False
                        objViewHier.IndexNumber = objTempDimension.Grid.AxesLayout.RowAxis.IndexOf(objHier)
                    End If
130:
                    ' Entries are keyed by display name, so when two hierarchies share a name, the
                    ' first one met is kept and the later one is dropped.
                    If colViewHierarchyTemp.dicList.Contains(objViewHier.DisplayName) = False Then
140:
                        colViewHierarchyTemp.dicList.Add(objViewHier, objViewHier.DisplayName, _
                                                  Nothing, Nothing)
150:
                    End If
                    objViewHier = Nothing
170:
                End If
180:
            Next
190:
        Next

200:
        For Each objMea As WinForms.TMeasure In objMeasures

210:
            ' Only active measures are recorded. The stored MeasurePosition is the layout setting
            ' of the control, so every recorded measure carries the same value.
            If objMea.IsActive Then
211:
                i = CType(objMea.Grid.AxesLayout.MeasurePosition, Integer)
212:
                objViewHier = New cViewField
213:
                ' For a measure, the axis flag records visibility rather than an axis: a hidden
                ' measure is saved as True and a visible one as False. IndexNumber is the
                ' measure's position in the measure list of the control whose tab is shown.
                With objViewHier
214:                    .DisplayName = objMea.DisplayName
215:                    .MeasurePosition = i
216:                    If objMea.Visible = False Then
217:                        .IsColumnField = True
218:                    Else
219:                        .IsColumnField = False
                    End If
221:                    If blnChartMode = True Then
222:                        .IndexNumber = TolapChart1.Measures.IndexOf(objMea)
224:                    Else
225:                        .IndexNumber = TolapGrid1.Measures.IndexOf(objMea)
                    End If
                End With

230:                If colViewMeasureTemp.dicList.Contains(objViewHier.DisplayName) = False Then

240:                    colViewMeasureTemp.dicList.Add(objViewHier, objViewHier.DisplayName, _
                              Nothing, Nothing)
250:                End If
260:            End If
270:        Next
290:        If colViewHierarchyTemp.dicList.Count > 0 And colViewMeasureTemp.dicList.Count > 0 Then
            Dim strT As String = ""
            ' The Save menu passes strCurrentActiveViewPath here and overwrites that file without
            ' asking. Save As and the toolbar button pass nothing, so they always show the dialog.
            If strCurrentViewPath <> "" Then
                strT = strCurrentViewPath
            Else
292:                strT = ShowSaveReportViewToFile()
            End If
            If strT <> "" Then
338:                Call SaveCustomReport(strT, colViewHierarchyTemp, colViewMeasureTemp, blnChartMode)
                ' After writing, the saved file becomes the current view path shown in the status
                ' bar, so a later Save goes to the same file.
                strCurrentActiveViewPath = strT
                sbBar2.Text = strCurrentActiveViewPath
                sbBar2.Visible = True
            End If

340:        End If

350:        colViewHierarchyTemp = Nothing
360:        colViewMeasureTemp = Nothing
        Exit Sub
        L0:
370:         subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.SaveOLAPViewFile")

    End Sub
    ''' <summary>
    ''' Writes a view as XML. The document has an xml declaration and an OSAVIEW root with namespace
    ''' attributes. Under the root come a DIMENSIONS element with one DIMENSION child per hierarchy
    ''' and a MEASURES element with one MEASURE child per measure; each child's text comes from
    ''' cViewField.ToText. An empty list leaves out its section, and OpenCustomReport will then not
    ''' apply the file. Each section is built as a detached element and appended under the root as a
    ''' deep copy.
    ''' </summary>
    Sub SaveCustomReport(ByVal strFullReportPath As String, ByRef colHierarchy As cViewFields, ByRef colMeasure As cViewFields, ByVal blnChartMode As Boolean)

        Dim xmlAttr1, xmlAttr2, xmlAttr3 As Xml.XmlAttribute
        Dim xmlNode As Xml.XmlNode

        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlElmOldRoot As Xml.XmlElement
        Dim strItem As String = ""
        Dim objViewHier As cViewField
        Dim vtTEMP As Object

        ' An empty path, as from a cancelled dialog, writes nothing.
        If strFullReportPath = "" Then Exit Sub

        On Error GoTo L0

360:        xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version=""1.0"""))

440:        xmlElmOldRoot = xmlDoc.CreateElement("OSAVIEW")

450:        xmlAttr1 = xmlDoc.CreateAttribute("xmlns")
460:        xmlAttr2 = xmlDoc.CreateAttribute("xmlns:xsi")
470:        xmlAttr3 = xmlDoc.CreateAttribute("xsi:schemaLocation")

480:        xmlElmOldRoot.SetAttribute("xmlns", "http://www.peldenor.com/xml")
490:        xmlElmOldRoot.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
500:        xmlElmOldRoot.SetAttribute("xsi:schemaLocation", "http://www.peldenor.com/xml/SCOREPORTS.xsd")
510:        xmlDoc.AppendChild(xmlElmOldRoot)

        'export dimensions
730:        If colHierarchy.dicList.Count > 0 Then
740:            xmlElmOldRoot = xmlDoc.CreateElement("DIMENSIONS")
750:            For Each vtTEMP In colHierarchy.dicList
760:                objViewHier = CType(vtTEMP, cViewField)
770:                If objViewHier IsNot Nothing Then
780:                    xmlNode = xmlElmOldRoot.AppendChild(xmlDoc.CreateElement("DIMENSION"))
790:                    xmlNode.InnerText = objViewHier.ToText
800:                End If
810:            Next
820:            xmlDoc.DocumentElement.AppendChild(xmlElmOldRoot.CloneNode(True))
        End If
        'export measures
850:        If colMeasure.dicList.Count > 0 Then
860:            xmlElmOldRoot = xmlDoc.CreateElement("MEASURES")
870:            For Each vtTEMP In colMeasure.dicList
880:                objViewHier = CType(vtTEMP, cViewField)
890:                If objViewHier IsNot Nothing Then
900:                    xmlNode = xmlElmOldRoot.AppendChild(xmlDoc.CreateElement("MEASURE"))
910:                    xmlNode.InnerText = objViewHier.ToText
920:                End If
930:            Next
940:            xmlDoc.DocumentElement.AppendChild(xmlElmOldRoot.CloneNode(True))
950:        End If
960:        xmlDoc.Save(strFullReportPath)
        On Error Resume Next
        Exit Sub
        L0:
970:        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.SaveCustomReport")
    End Sub

    ''' <summary>
    ''' Menu entry for the uncompressed format; GenerateOfflineCube uses the default compressed
    ''' format.
    ''' </summary>
    Private Sub SaveCubeUncompressedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCubeUncompressedToolStripMenuItem.Click
        Call ShowSaveOfflineCubeToFile(True)
    End Sub
    ''' <summary>
    ''' Saves the cube to a chosen file, compressed unless blnUnCompressed is True. If the cube is
    ''' inactive it returns at once with no dialog and a Nothing result. Otherwise it returns the
    ''' chosen path, or an empty string on cancel or error.
    ''' </summary>
    Private Function ShowSaveOfflineCubeToFile(Optional ByVal blnUnCompressed As Boolean = False) As String
        On Error GoTo L0
        If TolapCube1.Active = False Then Exit Function
10:
        Dim strT As String
        strT = ""
20:        With SaveFileDialog1
            ' Both modes use the .offlinecube extension and differ only in the filter caption, so
            ' the file name does not show which format was written.
            If blnUnCompressed = True Then
30:
                .Filter = "Offline Uncompressed Cube file (*.offlinecube)|*.offlinecube"
            Else
                .Filter = "Offline Compressed Cube file (*.offlinecube)|*.offlinecube"
            End If
40:            .FilterIndex = 0
50:            .OverwritePrompt = True
60:            If .ShowDialog() = DialogResult.OK Then
70:                strT = .FileName
            End If
        End With
80:        ShowSaveOfflineCubeToFile = strT
100:
        ' Nothing is saved when the dialog was cancelled.
        If strT <> "" Then
            If blnUnCompressed = True Then
110:
                TolapCube1.SaveUncompressed(strT)
            Else
120:
                TolapCube1.SaveCompressed(strT)
            End If
125:
        End If
        Exit Function
        L0:
130:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.ShowSaveOfflineCubeToFile")
        ShowSaveOfflineCubeToFile = ""

    End Function
    Private Sub GenerateOfflineCubeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateOfflineCubeToolStripMenuItem.Click
        Call ShowSaveOfflineCubeToFile()
    End Sub
    ''' <summary>
    ''' Unloads the data but leaves the grid and chart bound to the same cube object, which is now
    ''' inactive and has no data source. A new offline cube can later be opened into it.
    ''' </summary>
    Private Sub CloseCubeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseCubeToolStripMenuItem.Click
        On Error Resume Next
        Call ResetGrid()
        Call ResetChart()
        TolapCube1.DataSource = Nothing
        TolapCube1.Active = False
        Err.Clear()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Call SubEnd()
    End Sub
    ''' <summary>
    ''' Shuts the form down. It drops the references to the two other forms, clears both views and
    ''' empties their structure trees, and disposes the grid and chart before the cube they are
    ''' bound to. The form itself is disposed last. Errors at any step are ignored so the later
    ''' steps still run.
    ''' </summary>
    Private Sub SubEnd()
        On Error Resume Next
        If frmErrorReport Is Nothing = False Then frmErrorReport = Nothing
        If frmReportName Is Nothing = False Then frmReportName = Nothing

        Call ResetGrid()
        Call ResetChart()
        TolapChart1.CubeStructureTree.Nodes.Clear()
        TolapGrid1.CubeStructureTree.Nodes.Clear()
        TolapCube1.DataSource = Nothing
        TolapGrid1.Dispose()
        TolapChart1.Dispose()
        TolapCube1.Dispose()
        Call Me.Dispose()
        Call MyBase.Finalize()
        Err.Clear()
    End Sub
    Private Sub EmptyChartGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmptyChartGridToolStripMenuItem.Click
        Call EmptyGridChartReset()
    End Sub
    ''' <summary>
    ''' Clears both views and forgets the current view path, but leaves the cube and its data
    ''' loaded, so a view file or a new layout can be applied right away.
    ''' </summary>
    Private Sub EmptyGridChartReset()
        On Error Resume Next
        strCurrentActiveViewPath = ""
        sbBar2.Text = ""
        sbBar2.Visible = False
        Call ResetGrid()
        Call ResetChart()
        Err.Clear()
    End Sub
    Private Sub SynchronizeChartGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SynchronizeChartGridToolStripMenuItem.Click
        Call SynchronizeView()
    End Sub
    ''' <summary>
    ''' Copies the layout of the tab on screen to the other tab. It gathers hierarchies and measures
    ''' exactly as SaveOLAPViewFile does. Leaving the chart, it replays them with
    ''' ShowReportGridDynamic; leaving the grid, it uses ShowReportChartDynamic. It then switches to
    ''' that tab, so tab index 0 must be the grid and index 1 the chart.
    ''' </summary>
    Private Sub SynchronizeView()
        Dim colViewHierarchyTemp As New cViewFields
        Dim colViewMeasureTemp As New cViewFields
        Dim objHierarchies As WinForms.TDimensions = Nothing
        Dim objMeasures As WinForms.TMeasures = Nothing
        Dim objViewHier As cViewField
        Dim blnChartMode As Boolean = False
        Dim i As Integer
        On Error GoTo L0

10:
        ' Uses the same caption matching as SaveOLAPViewFile: only "Chart" and "Grid" set the
        ' collections. blnChartMode tells the replay how to read the axis flags.
        If tcOLAP.SelectedTab.Text = "Chart" Then
20:
            objHierarchies = TolapChart1.Dimensions
30:
            objMeasures = TolapChart1.Measures
            blnChartMode = True
40:
        ElseIf tcOLAP.SelectedTab.Text = "Grid" Then
50:
            objHierarchies = TolapGrid1.Dimensions
60:
            objMeasures = TolapGrid1.Measures
            blnChartMode = False
70:
        End If

100:
        For Each objTempDimension As WinForms.TDimension In objHierarchies
110:
            For Each objHier As WinForms.THierarchy In objTempDimension.Hierarchies
120:
                If Not (objHier.State = RadarSoft.Common.THierarchyState.Hidden Or objHier.State = RadarSoft.Common.THierarchyState.None) Then
                    objViewHier = New cViewField
                    objViewHier.DisplayName = objHier.DisplayName
                    If objTempDimension.Grid.AxesLayout.ColumnAxis.Contains(objHier) Then
                        objViewHier.IsColumnField = True
                        objViewHier.IndexNumber = objTempDimension.Grid.AxesLayout.ColumnAxis.IndexOf(objHier)
                    ElseIf objTempDimension.Grid.AxesLayout.RowAxis.Contains(objHier) Then
                        objViewHier.IsColumnField = False
                        objViewHier.IndexNumber = objTempDimension.Grid.AxesLayout.RowAxis.IndexOf(objHier)
                    End If
130:
                    If colViewHierarchyTemp.dicList.Contains(objViewHier.DisplayName) = False Then
140:
                        colViewHierarchyTemp.dicList.Add(objViewHier, objViewHier.DisplayName, _
                                                  Nothing, Nothing)
150:
                    End If
                    objViewHier = Nothing
170:
                End If
180:
            Next
190:
        Next

200:
        For Each objMea As WinForms.TMeasure In objMeasures

210:
            If objMea.IsActive Then
211:
                i = CType(objMea.Grid.AxesLayout.MeasurePosition, Integer)
212:
                objViewHier = New cViewField
213:
                With objViewHier
214:                    .DisplayName = objMea.DisplayName
215:                    .MeasurePosition = i
216:                    If objMea.Visible = False Then
217:                        .IsColumnField = True
218:                    Else
219:                        .IsColumnField = False
                    End If
221:                    If blnChartMode = True Then
222:                        .IndexNumber = TolapChart1.Measures.IndexOf(objMea)
223:                    Else
224:                        .IndexNumber = TolapGrid1.Measures.IndexOf(objMea)
                    End If
226:                End With

230:                If colViewMeasureTemp.dicList.Contains(objViewHier.DisplayName) = False Then

240:                    colViewMeasureTemp.dicList.Add(objViewHier, objViewHier.DisplayName, _
                              Nothing, Nothing)
250:                End If
260:            End If
270:        Next

400:        If colViewHierarchyTemp.dicList.Count > 0 And colViewMeasureTemp.dicList.Count > 0 Then
401:            If blnChartMode = True Then
402:                Call ShowReportGridDynamic(colViewHierarchyTemp, colViewMeasureTemp, blnChartMode)
403:                tcOLAP.SelectedIndex = 0
410:            Else
411:                Call ShowReportChartDynamic(colViewHierarchyTemp, colViewMeasureTemp, blnChartMode)
412:                tcOLAP.SelectedIndex = 1
            End If

420:        End If

430:        colViewHierarchyTemp = Nothing
440:        colViewMeasureTemp = Nothing
        Exit Sub
        L0:
450:        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.SynchronizeView")
    End Sub

    ''' <summary>
    ''' Writes the grid and chart layouts as XML files in the settings folder. fncClearEndSlash
    ''' leaves exactly one separator, so a folder "C:\Settings\" gives
    ''' "C:\Settings\GridUISettings.uinterface". Errors are ignored, so a failed write only loses
    ''' the layout.
    ''' </summary>
    Private Sub SaveUISettings()
        On Error Resume Next
        Dim strGridSettingsFile As String
        Dim strChartSettingsFile As String

1:
        strGridSettingsFile = fncClearEndSlash(GetSettingsFolder()) & "\GridUISettings.uinterface"
2:
        strChartSettingsFile = fncClearEndSlash(GetSettingsFolder()) & "\ChartUISettings.uinterface"

3:        TolapGrid1.SaveAsXml(strGridSettingsFile)
4:        TolapChart1.SaveAsXml(strChartSettingsFile)

        Err.Clear()
    End Sub

    ''' <summary>
    ''' Reads the same two files at startup. Each is applied only if it exists, so the first run
    ''' keeps the controls' initial layout.
    ''' </summary>
    Private Sub OpenUISettings()
        On Error Resume Next
        Dim strGridSettingsFile As String
        Dim strChartSettingsFile As String

1:
        strGridSettingsFile = fncClearEndSlash(GetSettingsFolder()) & "\GridUISettings.uinterface"
2:
        strChartSettingsFile = fncClearEndSlash(GetSettingsFolder()) & "\ChartUISettings.uinterface"

3:        If My.Computer.FileSystem.FileExists(strGridSettingsFile) = True Then
4:            TolapGrid1.LoadDockFrom(strGridSettingsFile)
5:        End If

6:        If My.Computer.FileSystem.FileExists(strChartSettingsFile) = True Then
8:            TolapChart1.LoadDockFrom(strChartSettingsFile)
9:        End If

10:        Err.Clear()
    End Sub
    ''' <summary>
    ''' Format is "family,size,style,unit", e.g. "Tahoma,8.25,1,3" for 8.25-point bold with point
    ''' units, the size with a dot in any locale. GetFontFromString must split the same four parts
    ''' in the same order.
    ''' </summary>
    Private Function FontToString(ByVal oFont As Font) As String
        ' A Nothing font makes the expression fail. Resume Next then skips the assignment, so the
        ' function returns Nothing.
        On Error Resume Next

1:        FontToString = oFont.FontFamily.Name & "," & oFont.SizeInPoints.ToString(Globalization.CultureInfo.InvariantCulture) & "," & CInt(oFont.Style) & "," & CInt(oFont.Unit)

        Err.Clear()
    End Function
    ''' <summary>
    ''' The size is read back as the number FontToString wrote, with a dot in any locale, so 8.25
    ''' stays 8.25. An empty or short string fails the whole Font line and returns Nothing.
    ''' </summary>
    Private Function GetFontFromString(ByVal strFontString As String) As Font
        On Error Resume Next
        Dim utemp As Object
        Dim oFont As Font

        utemp = Split(strFontString, ",")

        ' The four parts go to the Font constructor that takes family, size, style and unit, in
        ' the order FontToString wrote them. "Arial,9,1,3" gives Arial at size 9 with style 1 and
        ' unit 3.
        oFont = New Font(CStr(utemp(0)), CSng(Val(utemp(1))), CInt(utemp(2)), CInt(utemp(3)))
        GetFontFromString = oFont

        Err.Clear()
    End Function
    ''' <summary>
    ''' Writes one registry value per setting name under the GridSettings subkey. WriteChartSettings
    ''' does the same under ChartSettings, so the grid and chart keep separate option sets with
    ''' identical names.
    ''' </summary>
    Private Sub WriteGridSettings(ByVal strFieldName As String, ByVal strValue As String)
        On Error Resume Next
        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS\GridSettings", strFieldName, strValue)
        Err.Clear()
    End Sub
    Private Sub WriteChartSettings(ByVal strFieldName As String, ByVal strValue As String)
        On Error Resume Next
        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS\ChartSettings", strFieldName, strValue)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Stores the export options of both controls in the registry as text. Enums and colors are
    ''' stored as integers, booleans as "True" or "False", and fonts through FontToString. A color
    ''' is stored with ToArgb, so white is written as "-1", and Color.FromArgb(-1) in
    ''' ReadSettingsFromRegistry restores white. A failing write is skipped and the rest still run.
    ''' </summary>
    Private Sub SaveSettingsToRegistry()
        On Error Resume Next

        With TolapGrid1
1:
            WriteGridSettings("Skin", CStr(CInt(.OLAPExport.Skin)))
2:
            WriteGridSettings("Author", .OLAPExport.Options.Author)
3:
            WriteGridSettings("Title", .OLAPExport.Options.Title)
4:
5:
            WriteGridSettings("PageOrientation", CStr(CInt(.OLAPExport.Options.PageOrientation)))
6:
            WriteGridSettings("PageBreakeMode", CStr(CInt(.OLAPExport.Options.PageBreakeMode)))
7:
            WriteGridSettings("PrintColCaptions", CStr(.OLAPExport.Options.PrintColCaptions))
8:
            WriteGridSettings("PrintRowCaptions", CStr(.OLAPExport.Options.PrintRowCaptions))
9:
            WriteGridSettings("Unit", CStr(CInt(.OLAPExport.Options.Unit)))
11:
            WriteGridSettings("CellCaptionView.AlignLine", CStr(CInt(.OLAPExport.Options.CellCaptionView.AlignLine)))
12:
            WriteGridSettings("CellCaptionView.AlignText", CStr(CInt(.OLAPExport.Options.CellCaptionView.AlignText)))
13:
            WriteGridSettings("CellCaptionView.Background", CStr(.OLAPExport.Options.CellCaptionView.Background.ToArgb))
14:
            WriteGridSettings("CellCaptionView.BorderColor", CStr(.OLAPExport.Options.CellCaptionView.BorderColor.ToArgb))
15:
            ' Each name here must match the one ReadSettingsFromRegistry reads. This one keeps the
            ' lower-case "font" spelling on both sides.
            WriteGridSettings("CellCaptionView.font", FontToString(.OLAPExport.Options.CellCaptionView.Font))
16:
            WriteGridSettings("CellCaptionView.ForeColor", CStr(.OLAPExport.Options.CellCaptionView.ForeColor.ToArgb))
18:
            WriteGridSettings("CellDataTotalView.AlignLine", CStr(CInt(.OLAPExport.Options.CellDataTotalView.AlignLine)))
19:
            WriteGridSettings("CellDataTotalView.AlignText", CStr(CInt(.OLAPExport.Options.CellDataTotalView.AlignText)))
20:
            WriteGridSettings("CellDataTotalView.Background", CStr(.OLAPExport.Options.CellDataTotalView.Background.ToArgb))
21:
            WriteGridSettings("CellDataTotalView.BorderColor", CStr(.OLAPExport.Options.CellDataTotalView.BorderColor.ToArgb))
22:
            WriteGridSettings("CellDataTotalView.Font", FontToString(.OLAPExport.Options.CellDataTotalView.Font))
23:
            WriteGridSettings("CellDataTotalView.ForeColor", CStr(.OLAPExport.Options.CellDataTotalView.ForeColor.ToArgb))
25:
            WriteGridSettings("CellDataView.AlignLine", CStr(CInt(.OLAPExport.Options.CellDataView.AlignLine)))
26:
            WriteGridSettings("CellDataView.AlignText", CStr(CInt(.OLAPExport.Options.CellDataView.AlignText)))
27:
            WriteGridSettings("CellDataView.Background", CStr(.OLAPExport.Options.CellDataView.Background.ToArgb))
28:
            WriteGridSettings("CellDataView.BorderColor", CStr(.OLAPExport.Options.CellDataView.BorderColor.ToArgb))
29:
            WriteGridSettings("CellDataView.Font", FontToString(.OLAPExport.Options.CellDataView.Font))
30:
            WriteGridSettings("CellDataView.ForeColor", CStr(.OLAPExport.Options.CellDataView.ForeColor.ToArgb))
32:
            WriteGridSettings("CellGroupView.AlignLine", CStr(CInt(.OLAPExport.Options.CellGroupView.AlignLine)))
33:
            WriteGridSettings("CellGroupView.AlignText", CStr(CInt(.OLAPExport.Options.CellGroupView.AlignText)))
34:
            WriteGridSettings("CellGroupView.Background", CStr(.OLAPExport.Options.CellGroupView.Background.ToArgb))
35:
            WriteGridSettings("CellGroupView.BorderColor", CStr(.OLAPExport.Options.CellGroupView.BorderColor.ToArgb))
36:
            WriteGridSettings("CellGroupView.Font", FontToString(.OLAPExport.Options.CellGroupView.Font))
37:
            WriteGridSettings("CellGroupView.ForeColor", CStr(.OLAPExport.Options.CellGroupView.ForeColor.ToArgb))
39:
            WriteGridSettings("CellMemberTotalView.AlignLine", CStr(CInt(.OLAPExport.Options.CellMemberTotalView.AlignLine)))
40:
            WriteGridSettings("CellMemberTotalView.AlignText", CStr(CInt(.OLAPExport.Options.CellMemberTotalView.AlignText)))
41:
            WriteGridSettings("CellMemberTotalView.Background", CStr(.OLAPExport.Options.CellMemberTotalView.Background.ToArgb))
42:
            WriteGridSettings("CellMemberTotalView.BorderColor", CStr(.OLAPExport.Options.CellMemberTotalView.BorderColor.ToArgb))
43:
            WriteGridSettings("CellMemberTotalView.Font", FontToString(.OLAPExport.Options.CellMemberTotalView.Font))
44:
            WriteGridSettings("CellMemberTotalView.ForeColor", CStr(.OLAPExport.Options.CellMemberTotalView.ForeColor.ToArgb))
46:
            WriteGridSettings("CellMemberView.AlignLine", CStr(CInt(.OLAPExport.Options.CellMemberView.AlignLine)))
47:
            WriteGridSettings("CellMemberView.AlignText", CStr(CInt(.OLAPExport.Options.CellMemberView.AlignText)))
48:
            WriteGridSettings("CellMemberView.Background", CStr(.OLAPExport.Options.CellMemberView.Background.ToArgb))
49:
            WriteGridSettings("CellMemberView.BorderColor", CStr(.OLAPExport.Options.CellMemberView.BorderColor.ToArgb))
50:
            WriteGridSettings("CellMemberView.Font", FontToString(.OLAPExport.Options.CellMemberView.Font))
51:
            WriteGridSettings("CellMemberView.ForeColor", CStr(.OLAPExport.Options.CellMemberView.ForeColor.ToArgb))
        End With
        'chart
        With TolapChart1
53:
            WriteChartSettings("Skin", CStr(CInt(.OLAPExport.Skin)))
54:
            WriteChartSettings("Author", .OLAPExport.Options.Author)
55:
            WriteChartSettings("Title", .OLAPExport.Options.Title)
57:
            WriteChartSettings("PageOrientation", CStr(CInt(.OLAPExport.Options.PageOrientation)))
58:
            WriteChartSettings("PageBreakeMode", CStr(CInt(.OLAPExport.Options.PageBreakeMode)))
59:
            WriteChartSettings("PrintColCaptions", CStr(.OLAPExport.Options.PrintColCaptions))
60:
            WriteChartSettings("PrintRowCaptions", CStr(.OLAPExport.Options.PrintRowCaptions))
61:
            WriteChartSettings("Unit", CStr(CInt(.OLAPExport.Options.Unit)))
63:
            WriteChartSettings("CellCaptionView.AlignLine", CStr(CInt(.OLAPExport.Options.CellCaptionView.AlignLine)))
64:
            WriteChartSettings("CellCaptionView.AlignText", CStr(CInt(.OLAPExport.Options.CellCaptionView.AlignText)))
65:
            WriteChartSettings("CellCaptionView.Background", CStr(.OLAPExport.Options.CellCaptionView.Background.ToArgb))
66:
            WriteChartSettings("CellCaptionView.BorderColor", CStr(.OLAPExport.Options.CellCaptionView.BorderColor.ToArgb))
67:
            WriteChartSettings("CellCaptionView.font", FontToString(.OLAPExport.Options.CellCaptionView.Font))
68:
            WriteChartSettings("CellCaptionView.ForeColor", CStr(.OLAPExport.Options.CellCaptionView.ForeColor.ToArgb))
70:
            WriteChartSettings("CellDataTotalView.AlignLine", CStr(CInt(.OLAPExport.Options.CellDataTotalView.AlignLine)))
71:
            WriteChartSettings("CellDataTotalView.AlignText", CStr(CInt(.OLAPExport.Options.CellDataTotalView.AlignText)))
72:
            WriteChartSettings("CellDataTotalView.Background", CStr(.OLAPExport.Options.CellDataTotalView.Background.ToArgb))
73:
            WriteChartSettings("CellDataTotalView.BorderColor", CStr(.OLAPExport.Options.CellDataTotalView.BorderColor.ToArgb))
74:
            WriteChartSettings("CellDataTotalView.Font", FontToString(.OLAPExport.Options.CellDataTotalView.Font))
75:
            WriteChartSettings("CellDataTotalView.ForeColor", CStr(.OLAPExport.Options.CellDataTotalView.ForeColor.ToArgb))
77:
            WriteChartSettings("CellDataView.AlignLine", CStr(CInt(.OLAPExport.Options.CellDataView.AlignLine)))
78:
            WriteChartSettings("CellDataView.AlignText", CStr(CInt(.OLAPExport.Options.CellDataView.AlignText)))
79:
            WriteChartSettings("CellDataView.Background", CStr(.OLAPExport.Options.CellDataView.Background.ToArgb))
80:
            WriteChartSettings("CellDataView.BorderColor", CStr(.OLAPExport.Options.CellDataView.BorderColor.ToArgb))
81:
            WriteChartSettings("CellDataView.Font", FontToString(.OLAPExport.Options.CellDataView.Font))
82:
            WriteChartSettings("CellDataView.ForeColor", CStr(.OLAPExport.Options.CellDataView.ForeColor.ToArgb))
84:
            WriteChartSettings("CellGroupView.AlignLine", CStr(CInt(.OLAPExport.Options.CellGroupView.AlignLine)))
85:
            WriteChartSettings("CellGroupView.AlignText", CStr(CInt(.OLAPExport.Options.CellGroupView.AlignText)))
86:
            WriteChartSettings("CellGroupView.Background", CStr(.OLAPExport.Options.CellGroupView.Background.ToArgb))
87:
            WriteChartSettings("CellGroupView.BorderColor", CStr(.OLAPExport.Options.CellGroupView.BorderColor.ToArgb))
88:
            WriteChartSettings("CellGroupView.Font", FontToString(.OLAPExport.Options.CellGroupView.Font))
89:
            WriteChartSettings("CellGroupView.ForeColor", CStr(.OLAPExport.Options.CellGroupView.ForeColor.ToArgb))
91:
            WriteChartSettings("CellMemberTotalView.AlignLine", CStr(CInt(.OLAPExport.Options.CellMemberTotalView.AlignLine)))
92:
            WriteChartSettings("CellMemberTotalView.AlignText", CStr(CInt(.OLAPExport.Options.CellMemberTotalView.AlignText)))
93:
            WriteChartSettings("CellMemberTotalView.Background", CStr(.OLAPExport.Options.CellMemberTotalView.Background.ToArgb))
94:
            WriteChartSettings("CellMemberTotalView.BorderColor", CStr(.OLAPExport.Options.CellMemberTotalView.BorderColor.ToArgb))
95:
            WriteChartSettings("CellMemberTotalView.Font", FontToString(.OLAPExport.Options.CellMemberTotalView.Font))
96:
            WriteChartSettings("CellMemberTotalView.ForeColor", CStr(.OLAPExport.Options.CellMemberTotalView.ForeColor.ToArgb))
97:
            WriteChartSettings("CellMemberView.AlignLine", CStr(CInt(.OLAPExport.Options.CellMemberView.AlignLine)))
98:
            WriteChartSettings("CellMemberView.AlignText", CStr(CInt(.OLAPExport.Options.CellMemberView.AlignText)))
99:
            WriteChartSettings("CellMemberView.Background", CStr(.OLAPExport.Options.CellMemberView.Background.ToArgb))
100:
            WriteChartSettings("CellMemberView.BorderColor", CStr(.OLAPExport.Options.CellMemberView.BorderColor.ToArgb))
101:
            WriteChartSettings("CellMemberView.Font", FontToString(.OLAPExport.Options.CellMemberView.Font))
102:
            WriteChartSettings("CellMemberView.ForeColor", CStr(.OLAPExport.Options.CellMemberView.ForeColor.ToArgb))
        End With
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Returns the stored value as Object, and the caller converts it. A value that cannot be
    ''' converted fails in the caller, not here.
    ''' </summary>
    Private Function ReadGridSettings(ByVal strRegField As String) As Object
        On Error Resume Next

        ReadGridSettings = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS\GridSettings", strRegField, "")

        Err.Clear()
    End Function
    Private Function ReadChartSettings(ByVal strRegField As String) As Object
        On Error Resume Next

        ReadChartSettings = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS\ChartSettings", strRegField, "")

        Err.Clear()
    End Function
    ''' <summary>
    ''' Applies the stored export options to both controls. If the GridSettings subkey does not
    ''' exist yet, the current options are written first, so a first run reads back its own values.
    ''' Only that subkey is checked. If ChartSettings alone is missing, the conversions of the
    ''' missing chart values fail, and Resume Next skips those properties, leaving their current
    ''' values in place.
    ''' </summary>
    Private Sub ReadSettingsFromRegistry()
        On Error Resume Next
1:
        If KeyExists(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS\GridSettings") = False Then
2:
            Call SaveSettingsToRegistry()
3:
        End If
4:
        'grid
        With TolapGrid1
5:
            .OLAPExport.Skin = CType(ReadGridSettings("Skin"), RadarSoft.Common.TSkinType)
6:
            .OLAPExport.Options.Author = CStr(ReadGridSettings("Author"))
7:
            .OLAPExport.Options.Title = CStr(ReadGridSettings("Title"))
8:
9:
            .OLAPExport.Options.PageOrientation = CType(ReadGridSettings("PageOrientation"), WinForms.TPageOrientation)
10:
            .OLAPExport.Options.PageBreakeMode = CType(ReadGridSettings("PageBreakeMode"), WinForms.TPageBreakMode)
11:
            ' CBool reads back the "True" or "False" text that CStr wrote.
            .OLAPExport.Options.PrintColCaptions = CBool(ReadGridSettings("PrintColCaptions"))
12:
            .OLAPExport.Options.PrintRowCaptions = CBool(ReadGridSettings("PrintRowCaptions"))
13:
            .OLAPExport.Options.Unit = CType(ReadGridSettings("Unit"), WinForms.TMeasureUnits)
15:
            .OLAPExport.Options.CellCaptionView.AlignLine = CType(ReadGridSettings("CellCaptionView.AlignLine"), System.Drawing.StringAlignment)
16:
            .OLAPExport.Options.CellCaptionView.AlignText = CType(ReadGridSettings("CellCaptionView.AlignText"), System.Drawing.StringAlignment)
17:
            ' ARGB round trip: a stored "-1" becomes white again.
            .OLAPExport.Options.CellCaptionView.Background = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellCaptionView.Background")))
18:
            .OLAPExport.Options.CellCaptionView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellCaptionView.BorderColor")))
19:
            .OLAPExport.Options.CellCaptionView.Font = GetFontFromString(CStr(ReadGridSettings("CellCaptionView.font")))
20:
            .OLAPExport.Options.CellCaptionView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellCaptionView.ForeColor")))
22:
            .OLAPExport.Options.CellDataTotalView.AlignLine = CType(ReadGridSettings("CellDataTotalView.AlignLine"), System.Drawing.StringAlignment)
23:
            .OLAPExport.Options.CellDataTotalView.AlignText = CType(ReadGridSettings("CellDataTotalView.AlignText"), System.Drawing.StringAlignment)
24:
            .OLAPExport.Options.CellDataTotalView.Background = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellDataTotalView.Background")))
25:
            .OLAPExport.Options.CellDataTotalView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellDataTotalView.BorderColor")))
26:
            .OLAPExport.Options.CellDataTotalView.Font = GetFontFromString(CStr(ReadGridSettings("CellDataTotalView.Font")))
27:
            .OLAPExport.Options.CellDataTotalView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellDataTotalView.ForeColor")))
29:
            .OLAPExport.Options.CellDataView.AlignLine = CType(ReadGridSettings("CellDataView.AlignLine"), System.Drawing.StringAlignment)
30:
            .OLAPExport.Options.CellDataView.AlignText = CType(ReadGridSettings("CellDataView.AlignText"), System.Drawing.StringAlignment)
31:
            .OLAPExport.Options.CellDataView.Background = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellDataView.Background")))
33:
            .OLAPExport.Options.CellDataView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellDataView.BorderColor")))
34:
            .OLAPExport.Options.CellDataView.Font = GetFontFromString(CStr(ReadGridSettings("CellDataView.Font")))
35:
            .OLAPExport.Options.CellDataView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellDataView.ForeColor")))
37:
            .OLAPExport.Options.CellGroupView.AlignLine = CType(ReadGridSettings("CellGroupView.AlignLine"), System.Drawing.StringAlignment)
38:
            .OLAPExport.Options.CellGroupView.AlignText = CType(ReadGridSettings("CellGroupView.AlignText"), System.Drawing.StringAlignment)
39:
            .OLAPExport.Options.CellGroupView.Background = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellGroupView.Background")))
40:
            .OLAPExport.Options.CellGroupView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellGroupView.BorderColor")))
41:
            .OLAPExport.Options.CellGroupView.Font = GetFontFromString(CStr(ReadGridSettings("CellGroupView.Font")))
42:
            .OLAPExport.Options.CellGroupView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellGroupView.ForeColor")))
44:
            .OLAPExport.Options.CellMemberTotalView.AlignLine = CType(ReadGridSettings("CellMemberTotalView.AlignLine"), System.Drawing.StringAlignment)
45:
            .OLAPExport.Options.CellMemberTotalView.AlignText = CType(ReadGridSettings("CellMemberTotalView.AlignText"), System.Drawing.StringAlignment)
46:
            .OLAPExport.Options.CellMemberTotalView.Background = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellMemberTotalView.Background")))
47:
            .OLAPExport.Options.CellMemberTotalView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellMemberTotalView.BorderColor")))
48:
            .OLAPExport.Options.CellMemberTotalView.Font = GetFontFromString(CStr(ReadGridSettings("CellMemberTotalView.Font")))
49:
            .OLAPExport.Options.CellMemberTotalView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellMemberTotalView.ForeColor")))
51:
            .OLAPExport.Options.CellMemberView.AlignLine = CType(ReadGridSettings("CellMemberView.AlignLine"), System.Drawing.StringAlignment)
52:
            .OLAPExport.Options.CellMemberView.AlignText = CType(ReadGridSettings("CellMemberView.AlignText"), System.Drawing.StringAlignment)
53:
            .OLAPExport.Options.CellMemberView.Background = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellMemberView.Background")))
54:
            .OLAPExport.Options.CellMemberView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellMemberView.BorderColor")))
55:
            .OLAPExport.Options.CellMemberView.Font = GetFontFromString(CStr(ReadGridSettings("CellMemberView.Font")))
56:
            .OLAPExport.Options.CellMemberView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadGridSettings("CellMemberView.ForeColor")))
        End With
        'chart
        With TolapChart1
60:
            ' Chart options are read from their own subkey, using the same names as the grid.
            .OLAPExport.Skin = CType(ReadChartSettings("Skin"), RadarSoft.Common.TSkinType)
61:
            .OLAPExport.Options.Author = CStr(ReadChartSettings("Author"))
62:
            .OLAPExport.Options.Title = CStr(ReadChartSettings("Title"))
64:
            .OLAPExport.Options.PageOrientation = CType(ReadChartSettings("PageOrientation"), WinForms.TPageOrientation)
65:
            .OLAPExport.Options.PageBreakeMode = CType(ReadChartSettings("PageBreakeMode"), WinForms.TPageBreakMode)
66:
            .OLAPExport.Options.PrintColCaptions = CBool(ReadChartSettings("PrintColCaptions"))
67:
            .OLAPExport.Options.PrintRowCaptions = CBool(ReadChartSettings("PrintRowCaptions"))
68:
            .OLAPExport.Options.Unit = CType(ReadChartSettings("Unit"), WinForms.TMeasureUnits)
69:
            .OLAPExport.Options.CellCaptionView.AlignLine = CType(ReadChartSettings("CellCaptionView.AlignLine"), System.Drawing.StringAlignment)
70:
            .OLAPExport.Options.CellCaptionView.AlignText = CType(ReadChartSettings("CellCaptionView.AlignText"), System.Drawing.StringAlignment)
71:
            .OLAPExport.Options.CellCaptionView.Background = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellCaptionView.Background")))
72:
            .OLAPExport.Options.CellCaptionView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellCaptionView.BorderColor")))
73:
            .OLAPExport.Options.CellCaptionView.Font = GetFontFromString(CStr(ReadChartSettings("CellCaptionView.font")))
74:
            .OLAPExport.Options.CellCaptionView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellCaptionView.ForeColor")))
75:
            .OLAPExport.Options.CellDataTotalView.AlignLine = CType(ReadChartSettings("CellDataTotalView.AlignLine"), System.Drawing.StringAlignment)
76:
            .OLAPExport.Options.CellDataTotalView.AlignText = CType(ReadChartSettings("CellDataTotalView.AlignText"), System.Drawing.StringAlignment)
77:
            .OLAPExport.Options.CellDataTotalView.Background = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellDataTotalView.Background")))
78:
            .OLAPExport.Options.CellDataTotalView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellDataTotalView.BorderColor")))
79:
            .OLAPExport.Options.CellDataTotalView.Font = GetFontFromString(CStr(ReadChartSettings("CellDataTotalView.Font")))
80:
            .OLAPExport.Options.CellDataTotalView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellDataTotalView.ForeColor")))
82:
            .OLAPExport.Options.CellDataView.AlignLine = CType(ReadChartSettings("CellDataView.AlignLine"), System.Drawing.StringAlignment)
83:
            .OLAPExport.Options.CellDataView.AlignText = CType(ReadChartSettings("CellDataView.AlignText"), System.Drawing.StringAlignment)
84:
            .OLAPExport.Options.CellDataView.Background = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellDataView.Background")))
85:
            .OLAPExport.Options.CellDataView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellDataView.BorderColor")))
86:
            .OLAPExport.Options.CellDataView.Font = GetFontFromString(CStr(ReadChartSettings("CellDataView.Font")))
87:
            .OLAPExport.Options.CellDataView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellDataView.ForeColor")))
89:
            .OLAPExport.Options.CellGroupView.AlignLine = CType(ReadChartSettings("CellGroupView.AlignLine"), System.Drawing.StringAlignment)
90:
            .OLAPExport.Options.CellGroupView.AlignText = CType(ReadChartSettings("CellGroupView.AlignText"), System.Drawing.StringAlignment)
91:
            .OLAPExport.Options.CellGroupView.Background = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellGroupView.Background")))
92:
            .OLAPExport.Options.CellGroupView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellGroupView.BorderColor")))
93:
            .OLAPExport.Options.CellGroupView.Font = GetFontFromString(CStr(ReadChartSettings("CellGroupView.Font")))
94:
            .OLAPExport.Options.CellGroupView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellGroupView.ForeColor")))
96:
            .OLAPExport.Options.CellMemberTotalView.AlignLine = CType(ReadChartSettings("CellMemberTotalView.AlignLine"), System.Drawing.StringAlignment)
97:
            .OLAPExport.Options.CellMemberTotalView.AlignText = CType(ReadChartSettings("CellMemberTotalView.AlignText"), System.Drawing.StringAlignment)
98:
            .OLAPExport.Options.CellMemberTotalView.Background = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellMemberTotalView.Background")))
99:
            .OLAPExport.Options.CellMemberTotalView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellMemberTotalView.BorderColor")))
100:
            .OLAPExport.Options.CellMemberTotalView.Font = GetFontFromString(CStr(ReadChartSettings("CellMemberTotalView.Font")))
101:
            .OLAPExport.Options.CellMemberTotalView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellMemberTotalView.ForeColor")))
103:
            .OLAPExport.Options.CellMemberView.AlignLine = CType(ReadChartSettings("CellMemberView.AlignLine"), System.Drawing.StringAlignment)
104:
            .OLAPExport.Options.CellMemberView.AlignText = CType(ReadChartSettings("CellMemberView.AlignText"), System.Drawing.StringAlignment)
105:
            .OLAPExport.Options.CellMemberView.Background = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellMemberView.Background")))
106:
            .OLAPExport.Options.CellMemberView.BorderColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellMemberView.BorderColor")))
107:
            .OLAPExport.Options.CellMemberView.Font = GetFontFromString(CStr(ReadChartSettings("CellMemberView.Font")))
108:
            .OLAPExport.Options.CellMemberView.ForeColor = System.Drawing.Color.FromArgb(CInt(ReadChartSettings("CellMemberView.ForeColor")))
        End With

        Err.Clear()
    End Sub

    ''' <summary>
    ''' Toolbar counterpart of the Load Offline Cube menu entry.
    ''' </summary>
    Private Sub tsOpenSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsOpenSchema.Click
        ShowOpenOfflineCubeFile()
    End Sub

    Private Sub tsOpenView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsOpenView.Click
        ShowOpenReportViewFromFile()
    End Sub

    ''' <summary>
    ''' The toolbar save passes no path, so it always asks where to save, unlike the Save menu
    ''' below.
    ''' </summary>
    Private Sub tsSaveView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSaveView.Click
        SaveOLAPViewFile()
    End Sub

    Private Sub tsResetChartGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsResetChartGrid.Click
        EmptyGridChartReset()
    End Sub

    ''' <summary>
    ''' Toolbar counterpart of the synchronize menu entry.
    ''' </summary>
    Private Sub tsSyncChartGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSyncChartGrid.Click
        SynchronizeView()
    End Sub

    Private Sub SaveOLAPViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveOLAPViewToolStripMenuItem.Click
        ' Passing the current view path makes Save overwrite the open or last saved view without a
        ' dialog. When there is no current view, it falls back to the dialog.
        SaveOLAPViewFile(strCurrentActiveViewPath)
    End Sub
End Class
