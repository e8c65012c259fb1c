Imports Microsoft.Win32

''' <summary>
''' Reads and writes the settings the programs keep under the user's registry (recent URLs,
''' favourites, field selections, the licence store, layout settings).
''' </summary>
Module modRegistry

    ''' <summary>
    ''' Returns the value of strValueName under strKeyPath, or strDefault when the key or the value
    ''' is not there.
    ''' </summary>
    Public Function ReadFromRegistry(ByVal hive As RegistryHive, ByVal strKeyPath As String, ByVal strValueName As String, ByVal strDefault As String) As String
        Using objKey As RegistryKey = RegistryKey.OpenBaseKey(hive, RegistryView.Default).OpenSubKey(strKeyPath)
            If objKey Is Nothing Then Return strDefault
            Return CStr(objKey.GetValue(strValueName, strDefault))
        End Using
    End Function

    ''' <summary>
    ''' Writes the value, creating the key when it is missing.
    ''' </summary>
    Public Sub WriteToRegistry(ByVal hive As RegistryHive, ByVal strKeyPath As String, ByVal strValueName As String, ByVal objValue As Object)
        Using objKey As RegistryKey = RegistryKey.OpenBaseKey(hive, RegistryView.Default).CreateSubKey(strKeyPath)
            objKey.SetValue(strValueName, objValue)
        End Using
    End Sub

    Public Function KeyExists(ByVal hive As RegistryHive, ByVal strKeyPath As String) As Boolean
        Using objKey As RegistryKey = RegistryKey.OpenBaseKey(hive, RegistryView.Default).OpenSubKey(strKeyPath)
            Return Not objKey Is Nothing
        End Using
    End Function

End Module
