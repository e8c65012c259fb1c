' Part of the stand-in for the Access database (DAO, ADODB and the Jet OLE DB provider, see README.md):
' the "Access database" is an SQLite file at the same path, opened here for all three.
Imports Mono.Data.Sqlite

Friend Module JetFile

    ''' <summary>
    ''' Opens the existing file at strPath, failing like Jet when it is missing. The programs give
    ''' Windows paths, which MONO_IOMAP maps for System.IO but not for SQLite's own file calls, so
    ''' backslashes become this system's separator.
    ''' </summary>
    Friend Function OpenFile(ByVal strPath As String) As SqliteConnection
        Dim builder As New SqliteConnectionStringBuilder
        builder.DataSource = strPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
        builder.FailIfMissing = True
        Dim cnn As New SqliteConnection(builder.ConnectionString)
        cnn.Open()
        Return cnn
    End Function

    ''' <summary>
    ''' Opens the file named by a Jet connection string ("Provider=...;Data Source=path").
    ''' </summary>
    Friend Function OpenConnectionString(ByVal strConnectionString As String) As SqliteConnection
        Dim builder As New Common.DbConnectionStringBuilder
        builder.ConnectionString = strConnectionString
        Return OpenFile(CStr(builder("Data Source")))
    End Function

End Module
