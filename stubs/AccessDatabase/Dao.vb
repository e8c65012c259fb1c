' Stand-in for Microsoft DAO (the COM library "DAO.DBEngine.120": DBEngine, Database, TableDef, Field,
' Property, Index) with only what the manager's mDBCode calls to create its Access database. It is a
' stand-in: the database is an SQLite file at the same path, and tables, columns and indexes are made
' with SQL as they are appended.
Imports Mono.Data.Sqlite

Namespace dao

    Public Enum DataTypeEnum
        dbBoolean = 1
        dbLong = 4
        dbCurrency = 5
        dbDate = 8
        dbText = 10
        dbMemo = 12
        dbNumeric = 19
    End Enum

    Public Enum DatabaseTypeEnum
        dbVersion40 = 64
    End Enum

    Public Enum FieldAttributeEnum
        dbAutoIncrField = 16
    End Enum

    ''' <summary>
    ''' Found by CreateObject("DAO.DBEngine.120").
    ''' </summary>
    <Runtime.InteropServices.ProgId("DAO.DBEngine.120")> _
    Public Class DBEngine
        ''' <summary>
        ''' Makes an empty file at Name. Jet's locale and format version have no SQLite counterpart.
        ''' </summary>
        Public Function CreateDatabase(ByVal Name As String, ByVal Locale As String, Optional ByVal Options As DatabaseTypeEnum = DatabaseTypeEnum.dbVersion40) As Database
            SqliteConnection.CreateFile(Name.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Return New Database(Name)
        End Function
    End Class

    Public Class Database
        Public ReadOnly TableDefs As TableDefs
        Friend ReadOnly Connection As SqliteConnection

        Friend Sub New(ByVal strPath As String)
            Connection = OpenFile(strPath)
            TableDefs = New TableDefs(Me)
        End Sub

        Public Function CreateTableDef(ByVal Name As String) As TableDef
            Return New TableDef(Name)
        End Function

        Public Sub Close()
            Connection.Close()
        End Sub

        Friend Sub Execute(ByVal strSQL As String)
            Using cmd As New SqliteCommand(strSQL, Connection)
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    Public Class TableDefs
        Private ReadOnly db As Database

        Friend Sub New(ByVal objDatabase As Database)
            db = objDatabase
        End Sub

        ''' <summary>
        ''' Creates the table with the fields appended so far; fields and indexes appended later are
        ''' added to the stored table.
        ''' </summary>
        Public Sub Append(ByVal objTableDef As TableDef)
            Dim strColumns As New List(Of String)
            For Each fld As Field In objTableDef.Fields.List
                strColumns.Add(fld.Definition)
            Next
            db.Execute("CREATE TABLE [" & objTableDef.Name & "] (" & String.Join(", ", strColumns) & ")")
            objTableDef.Database = db
            For Each idx As Index In objTableDef.Indexes.List
                objTableDef.Indexes.Create(idx)
            Next
        End Sub
    End Class

    Public Class TableDef
        Public ReadOnly Name As String
        Public ReadOnly Fields As Fields
        Public ReadOnly Indexes As Indexes
        ''' <summary>
        ''' Set once the table is appended to a database.
        ''' </summary>
        Friend Database As Database

        Friend Sub New(ByVal strName As String)
            Name = strName
            Fields = New Fields(Me)
            Indexes = New Indexes(Me)
        End Sub

        Public Function CreateField(ByVal Name As String, ByVal Type As DataTypeEnum) As Field
            Return New Field(Name, Type)
        End Function

        Public Function CreateIndex(ByVal Name As String) As Index
            Return New Index(Name)
        End Function
    End Class

    ''' <summary>
    ''' The fields of a table, or of an index (no table).
    ''' </summary>
    Public Class Fields
        Friend ReadOnly List As New List(Of Field)
        Private ReadOnly tdf As TableDef

        Friend Sub New(ByVal objTable As TableDef)
            tdf = objTable
        End Sub

        Public Sub Append(ByVal objField As Field)
            If tdf IsNot Nothing AndAlso tdf.Database IsNot Nothing Then
                tdf.Database.Execute("ALTER TABLE [" & tdf.Name & "] ADD COLUMN " & objField.Definition)
            End If
            List.Add(objField)
        End Sub
    End Class

    Public Class Field
        Public ReadOnly Name As String
        Public ReadOnly Type As DataTypeEnum
        Public Attributes As FieldAttributeEnum
        Public AllowZeroLength As Boolean
        Public ReadOnly Properties As New Properties

        Friend Sub New(ByVal strName As String, ByVal dbfType As DataTypeEnum)
            Name = strName
            Type = dbfType
        End Sub

        Public Function CreateProperty(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Value As Object) As [Property]
            Return New [Property](Name, Type, Value)
        End Function

        ''' <summary>
        ''' The SQLite column for this field. The declared type names make the reader give text and
        ''' memo as String, Long as Int64, Currency as Decimal, Date as DateTime, Boolean as Boolean.
        ''' </summary>
        Friend Function Definition() As String
            If (Attributes And FieldAttributeEnum.dbAutoIncrField) <> 0 Then
                Return "[" & Name & "] INTEGER PRIMARY KEY AUTOINCREMENT"
            End If
            Dim strType As String = ""
            Select Case Type
                Case DataTypeEnum.dbText, DataTypeEnum.dbMemo
                    strType = "TEXT"
                Case DataTypeEnum.dbLong
                    strType = "INTEGER"
                Case DataTypeEnum.dbCurrency
                    strType = "CURRENCY"
                Case DataTypeEnum.dbDate
                    strType = "DATETIME"
                Case DataTypeEnum.dbBoolean
                    strType = "BOOLEAN"
            End Select
            Return "[" & Name & "] " & strType
        End Function
    End Class

    ''' <summary>
    ''' A field's properties (the manager appends its Caption); kept with the Field object.
    ''' </summary>
    Public Class Properties
        Friend ReadOnly List As New List(Of [Property])

        Public Sub Append(ByVal objProperty As [Property])
            List.Add(objProperty)
        End Sub
    End Class

    Public Class [Property]
        Public ReadOnly Name As String
        Public ReadOnly Type As DataTypeEnum
        Public Value As Object

        Friend Sub New(ByVal strName As String, ByVal dbfType As DataTypeEnum, ByVal objValue As Object)
            Name = strName
            Type = dbfType
            Value = objValue
        End Sub
    End Class

    Public Class Indexes
        Friend ReadOnly List As New List(Of Index)
        Private ReadOnly tdf As TableDef

        Friend Sub New(ByVal objTable As TableDef)
            tdf = objTable
        End Sub

        Public Sub Append(ByVal objIndex As Index)
            List.Add(objIndex)
            If tdf.Database IsNot Nothing Then Create(objIndex)
        End Sub

        ''' <summary>
        ''' A primary index is a unique one: SQLite cannot add a primary key to a stored table.
        ''' </summary>
        Friend Sub Create(ByVal idx As Index)
            Dim strColumns As New List(Of String)
            For Each fld As Field In idx.Fields.List
                strColumns.Add("[" & fld.Name & "]")
            Next
            tdf.Database.Execute("CREATE " & If(idx.Primary, "UNIQUE ", "") & "INDEX [" & idx.Name & "] ON [" & tdf.Name & "] (" & String.Join(", ", strColumns) & ")")
        End Sub
    End Class

    Public Class Index
        Public ReadOnly Name As String
        Public Primary As Boolean
        Public ReadOnly Fields As New Fields(Nothing)

        Friend Sub New(ByVal strName As String)
            Name = strName
        End Sub

        Public Function CreateField(ByVal Name As String) As Field
            Return New Field(Name, Nothing)
        End Function
    End Class

End Namespace
