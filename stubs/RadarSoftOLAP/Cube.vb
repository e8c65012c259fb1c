' Stand-in for RadarSoft's OLAP cube component (RadarSoft.WinForms.Desktop.TOLAPCube) and its cube
' hierarchies and measures, with only the members the statistics tool's frmMain uses. It is a stand-in,
' written from the tool's calls: the cube keeps its definitions and reads its records from a DataTable;
' offline cube files are this stand-in's own format (a DataSet as XML, gzip-compressed or not).
Imports System.IO
Imports System.IO.Compression

Namespace RadarSoft.WinForms

    ''' <summary>
    ''' A hierarchy of the cube. Its members are the values of one column, a date part of a DateTime
    ''' column (BI hierarchy), or for a composite hierarchy the drill path of its levels in order.
    ''' </summary>
    Public Class TCubeHierarchy
        Friend ReadOnly DimensionName As String
        Friend ReadOnly DisplayName As String
        Friend ReadOnly ColumnName As String
        Friend IsBI As Boolean
        Friend BIType As Common.TBIMembersType
        ''' <summary>The levels of a composite hierarchy; Nothing for any other.</summary>
        Friend Levels As List(Of TCubeHierarchy)
        ''' <summary>The composite this hierarchy is a level of: it then shows only inside it.</summary>
        Friend Composite As TCubeHierarchy

        Friend Sub New(ByVal strDimension As String, ByVal strDisplayName As String, ByVal strColumn As String)
            DimensionName = strDimension
            DisplayName = strDisplayName
            ColumnName = strColumn
        End Sub

        ''' <summary>Missing levels (Nothing) are left out.</summary>
        Friend Sub SetLevels(ByVal colLevels As IEnumerable(Of TCubeHierarchy))
            Levels = colLevels.Where(Function(objLevel) objLevel IsNot Nothing).ToList()
            For Each objLevel As TCubeHierarchy In Levels
                objLevel.Composite = Me
            Next
        End Sub

        ''' <summary>
        ''' The member a record's value belongs to: the value itself, or its date part. Blank values
        ''' give Nothing. Month and weekday stay numbers so that they sort; MemberText names them.
        ''' </summary>
        Friend Function MemberOf(ByVal objValue As Object) As Object
            If IsDBNull(objValue) OrElse objValue Is Nothing Then Return Nothing
            If Not IsBI Then Return objValue
            Dim datValue As Date = CDate(objValue)
            Select Case BIType
                Case Common.TBIMembersType.Year
                    Return datValue.Year
                Case Common.TBIMembersType.Quarter
                    Return (datValue.Month - 1) \ 3 + 1
                Case Common.TBIMembersType.MonthOfYear, Common.TBIMembersType.MonthNumber
                    Return datValue.Month
                Case Common.TBIMembersType.WeekOfYear
                    Return DatePart(DateInterval.WeekOfYear, datValue)
                Case Common.TBIMembersType.DayOfYear
                    Return datValue.DayOfYear
                Case Common.TBIMembersType.DayOfMonth
                    Return datValue.Day
                Case Common.TBIMembersType.DayOfWeek
                    Return CInt(datValue.DayOfWeek)
                Case Else
                    Return datValue.Hour
            End Select
        End Function

        Friend Function MemberText(ByVal objMember As Object) As String
            If objMember Is Nothing Then Return ""
            If IsBI AndAlso BIType = Common.TBIMembersType.MonthOfYear Then Return MonthName(CInt(objMember))
            If IsBI AndAlso BIType = Common.TBIMembersType.DayOfWeek Then Return Globalization.DateTimeFormatInfo.CurrentInfo.GetDayName(CType(objMember, System.DayOfWeek))
            Return CStr(objMember)
        End Function
    End Class

    ''' <summary>
    ''' A measure of the cube: a column aggregated with AggregateFunction, shown with DefaultFormat
    ''' (a Format pattern; "" is the general format).
    ''' </summary>
    Public Class TCubeMeasure
        Public DefaultFormat As String = ""
        Public AggregateFunction As Common.TFunction
        Friend ReadOnly DisplayName As String
        Friend ReadOnly ColumnName As String

        Friend Sub New(ByVal strColumn As String, ByVal strDisplayName As String)
            ColumnName = strColumn
            DisplayName = strDisplayName
        End Sub

        ''' <summary>
        ''' Aggregates the non-blank values of the records in one cell. Sum, Avg and Median read the
        ''' values as numbers; Min and Max compare them as they are. Nothing means a blank cell.
        ''' </summary>
        Friend Function Aggregate(ByVal colValues As List(Of Object)) As Object
            Select Case AggregateFunction
                Case Common.TFunction.Count
                    Return colValues.Count
                Case Common.TFunction.DistinctCount
                    Return colValues.Distinct().Count()
                Case Common.TFunction.Min
                    Return colValues.Min()
                Case Common.TFunction.Max
                    Return colValues.Max()
            End Select
            If colValues.Count = 0 Then Return Nothing
            Dim colNumbers As List(Of Double) = colValues.Select(Function(objValue) CDbl(objValue)).ToList()
            Select Case AggregateFunction
                Case Common.TFunction.Sum
                    Return colNumbers.Sum()
                Case Common.TFunction.Avg
                    Return colNumbers.Average()
                Case Else
                    colNumbers.Sort()
                    Dim i As Integer = colNumbers.Count \ 2
                    If colNumbers.Count Mod 2 = 1 Then Return colNumbers(i)
                    Return (colNumbers(i - 1) + colNumbers(i)) / 2
            End Select
        End Function
    End Class

End Namespace

Namespace RadarSoft.WinForms.Desktop

    ''' <summary>
    ''' Asks for the value of a field the data source has no column for, record by record.
    ''' </summary>
    Public Class TCalculateFieldArgs
        Inherits EventArgs
        Public ReadOnly Row As DataRow
        Public ReadOnly FieldName As String
        ''' <summary>Blank unless the handler sets it.</summary>
        Public Value As Object = DBNull.Value

        Friend Sub New(ByVal objRow As DataRow, ByVal strFieldName As String)
            Row = objRow
            FieldName = strFieldName
        End Sub
    End Class

    ''' <summary>
    ''' The cube: measures and hierarchies defined over the records of DataSource. Grids and charts
    ''' bound to it rebuild their structure whenever Active is set.
    ''' </summary>
    Public Class TOLAPCube
        Inherits System.ComponentModel.Component

        Public Event OnCalculateField(ByVal Sender As Object, ByVal e As TCalculateFieldArgs)
        Friend Event StructureChanged()

        Public DataSource As DataTable
        Friend ReadOnly Hierarchies As New List(Of TCubeHierarchy)
        Friend ReadOnly Measures As New List(Of TCubeMeasure)
        Private blnActive As Boolean

        Public Property Active As Boolean
            Get
                Return blnActive
            End Get
            Set(ByVal value As Boolean)
                blnActive = value
                RaiseEvent StructureChanged()
            End Set
        End Property

        ''' <summary>The records come from DataSource; the table argument names the same table.</summary>
        Public Function AddMeasure(ByVal objTable As DataTable, ByVal strColumn As String, ByVal strDisplayName As String) As TCubeMeasure
            Dim objMeasure As New TCubeMeasure(strColumn, strDisplayName)
            Measures.Add(objMeasure)
            Return objMeasure
        End Function

        ''' <summary>The member name column (always "" in the tool) is not used: members show their values.</summary>
        Public Function AddHierarchy(ByVal strDimension As String, ByVal objTable As DataTable, ByVal strColumn As String, ByVal strNameColumn As String, ByVal strDisplayName As String) As TCubeHierarchy
            Dim objHierarchy As New TCubeHierarchy(strDimension, strDisplayName, strColumn)
            Hierarchies.Add(objHierarchy)
            Return objHierarchy
        End Function

        Public Function AddBIHierarchy(ByVal strDimension As String, ByVal objTable As DataTable, ByVal strDisplayName As String, ByVal strColumn As String, ByVal enmPart As Common.TBIMembersType) As TCubeHierarchy
            Dim objHierarchy As TCubeHierarchy = AddHierarchy(strDimension, objTable, strColumn, "", strDisplayName)
            objHierarchy.IsBI = True
            objHierarchy.BIType = enmPart
            Return objHierarchy
        End Function

        Public Function MakeUpCompositeHierarchy(ByVal strDimension As String, ByVal strDisplayName As String, ByVal arrLevels As TCubeHierarchy()) As TCubeHierarchy
            Dim objHierarchy As TCubeHierarchy = AddHierarchy(strDimension, DataSource, Nothing, "", strDisplayName)
            objHierarchy.SetLevels(arrLevels)
            Return objHierarchy
        End Function

        ''' <summary>The levels are the dimension's hierarchies with these display names.</summary>
        Public Function MakeUpCompositeHierarchy(ByVal strDimension As String, ByVal strDisplayName As String, ByVal arrLevelNames As String()) As TCubeHierarchy
            Return MakeUpCompositeHierarchy(strDimension, strDisplayName, arrLevelNames.Select(Function(strName) Hierarchies.Find(Function(objHierarchy) objHierarchy.DimensionName = strDimension And objHierarchy.DisplayName = strName)).ToArray())
        End Function

        ''' <summary>A column the data source lacks is asked for through OnCalculateField.</summary>
        Friend Function ValueOf(ByVal objRow As DataRow, ByVal strColumn As String) As Object
            If DataSource.Columns.Contains(strColumn) Then Return objRow(strColumn)
            Dim e As New TCalculateFieldArgs(objRow, strColumn)
            RaiseEvent OnCalculateField(Me, e)
            Return e.Value
        End Function

        Public Sub SaveCompressed(ByVal strPath As String)
            Using objFile As New FileStream(strPath, FileMode.Create), objZip As New GZipStream(objFile, CompressionMode.Compress)
                WriteCube(objZip)
            End Using
        End Sub

        Public Sub SaveUncompressed(ByVal strPath As String)
            Using objFile As New FileStream(strPath, FileMode.Create)
                WriteCube(objFile)
            End Using
        End Sub

        ''' <summary>
        ''' Writes the records (table "Data") and the definitions ("Hierarchies", "Measures") with
        ''' their schema. Part is the BI date part, or -1; Levels lists a composite's levels by index.
        ''' </summary>
        Private Sub WriteCube(ByVal objStream As Stream)
            Dim objSet As New DataSet("OfflineCube")
            Dim objData As DataTable = DataSource.Copy()
            objData.TableName = "Data"
            objSet.Tables.Add(objData)
            Dim objHierarchies As DataTable = objSet.Tables.Add("Hierarchies")
            objHierarchies.Columns.Add("Dimension")
            objHierarchies.Columns.Add("DisplayName")
            objHierarchies.Columns.Add("ColumnName")
            objHierarchies.Columns.Add("Part", GetType(Integer))
            objHierarchies.Columns.Add("Levels")
            For Each objHierarchy As TCubeHierarchy In Hierarchies
                With objHierarchy
                    objHierarchies.Rows.Add(.DimensionName, .DisplayName, .ColumnName, If(.IsBI, CInt(.BIType), -1), _
                                            If(.Levels Is Nothing, Nothing, String.Join(",", .Levels.Select(Function(objLevel) Hierarchies.IndexOf(objLevel)))))
                End With
            Next
            Dim objMeasures As DataTable = objSet.Tables.Add("Measures")
            objMeasures.Columns.Add("DisplayName")
            objMeasures.Columns.Add("ColumnName")
            objMeasures.Columns.Add("Function", GetType(Integer))
            objMeasures.Columns.Add("DefaultFormat")
            For Each objMeasure As TCubeMeasure In Measures
                objMeasures.Rows.Add(objMeasure.DisplayName, objMeasure.ColumnName, CInt(objMeasure.AggregateFunction), objMeasure.DefaultFormat)
            Next
            objSet.WriteXml(objStream, XmlWriteMode.WriteSchema)
        End Sub

        ''' <summary>
        ''' Reads a file written by SaveCompressed or SaveUncompressed (told apart by the gzip
        ''' signature) in place of the cube's definitions and records. Setting Active shows it.
        ''' </summary>
        Public Sub Load(ByVal strPath As String)
            Dim objSet As New DataSet
            Using objFile As New FileStream(strPath, FileMode.Open, FileAccess.Read)
                Dim blnCompressed As Boolean = objFile.ReadByte() = &H1F AndAlso objFile.ReadByte() = &H8B
                objFile.Position = 0
                If blnCompressed Then
                    Using objZip As New GZipStream(objFile, CompressionMode.Decompress)
                        objSet.ReadXml(objZip)
                    End Using
                Else
                    objSet.ReadXml(objFile)
                End If
            End Using
            DataSource = objSet.Tables("Data")
            Hierarchies.Clear()
            Measures.Clear()
            For Each objRow As DataRow In objSet.Tables("Hierarchies").Rows
                Dim objHierarchy As TCubeHierarchy = AddHierarchy(CStr(objRow("Dimension")), DataSource, objRow("ColumnName").ToString(), "", CStr(objRow("DisplayName")))
                objHierarchy.IsBI = CInt(objRow("Part")) >= 0
                objHierarchy.BIType = CType(Math.Max(CInt(objRow("Part")), 0), Common.TBIMembersType)
            Next
            For Each objRow As DataRow In objSet.Tables("Hierarchies").Rows
                If Not IsDBNull(objRow("Levels")) Then
                    Hierarchies(objSet.Tables("Hierarchies").Rows.IndexOf(objRow)).SetLevels(Split(CStr(objRow("Levels")), ",").Select(Function(strIndex) Hierarchies(CInt(strIndex))))
                End If
            Next
            For Each objRow As DataRow In objSet.Tables("Measures").Rows
                With AddMeasure(DataSource, CStr(objRow("ColumnName")), CStr(objRow("DisplayName")))
                    .AggregateFunction = CType(objRow("Function"), Common.TFunction)
                    .DefaultFormat = objRow("DefaultFormat").ToString()
                End With
            Next
        End Sub

    End Class

End Namespace
