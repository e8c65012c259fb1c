''' <summary>
''' Functions the statistics tool's classes and form call besides the manager's shared modules.
''' </summary>
Module mStatistics

    ''' <summary>
    ''' Gives the column name of a field: the manager's database has the internal name without its dots
    ''' (mDBCode.GetSQLFriendlyField; internal names hold no spaces), and a calculated field's column is
    ''' named by its caption in the SELECT ("... AS [My Total]"). For example "Due.Date" becomes "DueDate".
    ''' </summary>
    Public Function FilterDotFromFieldName(ByVal strFieldName As String) As String
        Return Replace(strFieldName, ".", "")
    End Function

    ''' <summary>
    ''' The user's folder for the grid and chart layout files (PeldeNor\OSS under the application
    ''' data folder), created when missing.
    ''' </summary>
    Public Function GetSettingsFolder() As String
        Dim strFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PeldeNor", "OSS")
        IO.Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

End Module
