' Stand-in for the Jet OLE DB provider ("Microsoft.Jet.OLEDB.4.0") behind System.Data.OleDb, with only
' what the statistics tool's frmMain.subLoadDB calls (Mono's System.Data.OleDb cannot be constructed).
' It is a stand-in: it runs the tool's Jet SELECT on the SQLite file the manager wrote at that path. The
' top-level namespace OleDb makes the tool's "New OleDb.OleDbConnection" bind here.
Imports Mono.Data.Sqlite

Namespace OleDb

    ''' <summary>
    ''' There is no Open: Fill opens the file for its query and closes it again, so a connection is
    ''' never left open and Close has nothing to do.
    ''' </summary>
    Public Class OleDbConnection
        Public ConnectionString As String

        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly strSelect As String
        Private ReadOnly cnnSelect As OleDbConnection

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            strSelect = selectCommandText
            cnnSelect = selectConnection
        End Sub

        ''' <summary>
        ''' Adds the rows as a table named "Table" and returns their count. Declared columns keep
        ''' their declared types; a computed column is typed by all its values (see ColumnType).
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim table As New DataTable("Table")
            Dim rows As New List(Of Object())
            Using cnn As SqliteConnection = OpenConnectionString(cnnSelect.ConnectionString), _
                  cmd As New SqliteCommand(FloatDivision(strSelect), cnn), _
                  reader As SqliteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    rows.Add(values)
                End While
                For i As Integer = 0 To reader.FieldCount - 1
                    table.Columns.Add(reader.GetName(i), ColumnType(reader, i, rows))
                Next
            End Using
            For Each values As Object() In rows
                table.Rows.Add(values)
            Next
            dataSet.Tables.Add(table)
            Return rows.Count
        End Function

        ''' <summary>
        ''' SQLite types a computed value row by row (Int64 or Double), so a column mixing both is
        ''' Double; one with no values is Double too.
        ''' </summary>
        Private Shared Function ColumnType(ByVal reader As SqliteDataReader, ByVal i As Integer, ByVal rows As List(Of Object())) As Type
            If reader.GetDataTypeName(i) <> "" Then Return reader.GetFieldType(i)
            Dim t As Type = Nothing
            For Each values As Object() In rows
                If Not IsDBNull(values(i)) Then
                    If t Is Nothing OrElse t Is values(i).GetType() Then t = values(i).GetType() Else t = GetType(Double)
                End If
            Next
            Return If(t, GetType(Double))
        End Function

        ''' <summary>
        ''' Jet's "/" always divides in floating point, SQLite's divides whole numbers as whole
        ''' numbers: "a / b" outside [names] and 'strings' becomes "a *1.0/ b" (same precedence, left
        ''' to right, so the result is unchanged otherwise).
        ''' </summary>
        Private Shared Function FloatDivision(ByVal strSQL As String) As String
            Dim sb As New Text.StringBuilder
            Dim chrClose As Char = Nothing
            For Each c As Char In strSQL
                If chrClose <> Nothing Then
                    If c = chrClose Then chrClose = Nothing
                ElseIf c = "["c Then
                    chrClose = "]"c
                ElseIf c = "'"c Then
                    chrClose = "'"c
                ElseIf c = "/"c Then
                    sb.Append("*1.0")
                End If
                sb.Append(c)
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
