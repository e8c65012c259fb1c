' Stand-in for ADODB (Microsoft ActiveX Data Objects, COM: "ADODB.Connection" and Recordset) with only
' what the manager's mDBCode and cData call to add rows to its Access database. It is a stand-in: it
' writes to the SQLite file the dao stand-in made at that path, the values going in as SQL parameters.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenDynamic = 2
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    ''' <summary>
    ''' Found by CreateObject("ADODB.Connection"). ConnectionString is a Jet one:
    ''' "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=path".
    ''' </summary>
    <Runtime.InteropServices.ProgId("ADODB.Connection")> _
    Public Class Connection
        Public ConnectionString As String
        Friend SqliteConnection As SqliteConnection

        Public Sub Open()
            SqliteConnection = OpenConnectionString(ConnectionString)
        End Sub

        Public Sub Close()
            SqliteConnection.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Holds the query's rows; AddNew starts a new row, Fields(name).Value fills it and Update
    ''' inserts it into the query's table. A read-only recordset has no insert command, so its
    ''' Update fails.
    ''' </summary>
    Public Class Recordset
        Private adapter As SqliteDataAdapter
        Private table As DataTable
        Private rowNew As DataRow

        Public Sub Open(ByVal Source As String, ByVal ActiveConnection As Connection, ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum, ByVal Options As Integer)
            adapter = New SqliteDataAdapter(Source, ActiveConnection.SqliteConnection)
            If LockType <> LockTypeEnum.adLockReadOnly Then adapter.InsertCommand = New SqliteCommandBuilder(adapter).GetInsertCommand()
            table = New DataTable
            adapter.Fill(table)
        End Sub

        Public Sub AddNew()
            rowNew = table.NewRow()
        End Sub

        Public ReadOnly Property Fields(ByVal Name As String) As Field
            Get
                Return New Field(rowNew, Name)
            End Get
        End Property

        Public Sub Update()
            table.Rows.Add(rowNew)
            adapter.Update(table)
        End Sub

        Public Sub Close()
            adapter.Dispose()
            table = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' One column of the recordset's new row.
    ''' </summary>
    Public Class Field
        Private ReadOnly row As DataRow
        Private ReadOnly strName As String

        Friend Sub New(ByVal objRow As DataRow, ByVal Name As String)
            row = objRow
            strName = Name
        End Sub

        Public Property Value As Object
            Get
                Return row(strName)
            End Get
            Set(ByVal value As Object)
                row(strName) = value
            End Set
        End Property
    End Class

End Namespace
