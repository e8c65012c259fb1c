' Shared state and small helpers used across the program. The database and registry paths set here
' are read by the database code, which builds the Access file at one path and passes both paths to
' the statistics program. Per-list field choices are stored under the current user's registry
' hive, keyed by the list URL run through EncodeFolderPath, so a write and a later read for the
' same URL reach the same key. Paths are also encoded for the command line, where spaces become
' "*_*" and DecodeParameterFriendly turns them back.
Imports Microsoft.Win32
Imports System.IO

Module mMain
    Public Cancelled As Boolean = False

    ''' <summary>
    ''' Target of database creation, the Jet connection string and the statistics process argument.
    ''' </summary>
    Public strFullAccessFilePath As String
    Public strFullRegistryPath As String
    Public Const STRPRODUCTNAME As String = "OLAP Statistics and Reporting for SharePoint"
    Public UserName As String
    Public Password As String

#Region "Utility Functions"

    ''' <summary>
    ''' Load the different options in my Dropdown list for Function selection.
    ''' </summary>
    ''' <returns>All available Functions</returns>
    ''' <remarks></remarks>
    Public Function LoadMeasureFunctionNamesNumber() As String
        Dim stgFunctions As String

        ' Written with ROW_SEPARATOR and then converted, so the result is seven tab-separated
        ' names: "None", "Average", "Count", "Distinct Count", "Max", "Min", "Sum".
        stgFunctions = Replace("None" & ROW_SEPARATOR & "Average" & ROW_SEPARATOR & "Count" & ROW_SEPARATOR & "Distinct Count" & _
                              ROW_SEPARATOR & "Max" & ROW_SEPARATOR & "Min" & ROW_SEPARATOR & "Sum", _
                              ROW_SEPARATOR, vbTab)

        Return stgFunctions
    End Function

    Public Function LoadMeasureFunctionNamesOthers() As String
        Dim stgFunctions As String

        ' The shorter set: three tab-separated names, "None", "Count" and "Distinct Count".
        stgFunctions = Replace("None" & ROW_SEPARATOR & "Count" & ROW_SEPARATOR & "Distinct Count", _
                              ROW_SEPARATOR, vbTab)

        Return stgFunctions
    End Function

    ''' <summary>
    ''' Replace the path characters 
    ''' </summary>
    ''' <param name="strPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EncodeFolderPath(ByVal strPath As String) As String

        Dim strFolderPath As String

        'Replace the characters not welcome in a Folder Name
        strFolderPath = Replace(strPath, "\", "*")

        ' Backslashes would start registry subkeys, so "C:\My Data" becomes "c:*my data".
        ' Lowercasing lets URLs that differ only in case share one key.
        Return LCase(strFolderPath)
    End Function

    Public Sub WriteFieldsToRegistry(ByVal strListURL As String, _
                                     ByVal strFields As String)
        ' With Resume Next in force, a failed write is cleared and ignored rather than reported.
        On Error Resume Next

        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, _
                        "Software\PeldeNor\OSS\" & EncodeFolderPath(strListURL), _
                        "Fields", _
                        strFields)
        Err.Clear()
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "WriteFieldsToRegistry")
    End Sub

    Public Function ReadFieldsFromRegistry(ByVal strListURL As String) As String
        On Error Resume Next

        ReadFieldsFromRegistry = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, _
                        "Software\PeldeNor\OSS\" & EncodeFolderPath(strListURL), _
                        "Fields", "")
        Err.Clear()
        Exit Function
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ReadFieldsFromRegistry")
    End Function

    Public Sub WriteSettingsToRegistry(ByVal intValue As Integer)
        On Error Resume Next

        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "IncludeSubSites", intValue)

        Err.Clear()
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "WriteSettingsToRegistry")
    End Sub

    Public Function ReadSettingsFromRegistry() As Integer
        On Error Resume Next

        ReadSettingsFromRegistry = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "IncludeSubSites", "")
        Err.Clear()
        Exit Function
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ReadSettingsFromRegistry")
    End Function

    Public Function fncClearUserNumber(ByVal strUserName As String) As String
        'Clears prefixed numbering included as part of the different fieldnames in SharePoint.
        Dim intPosition As Integer

        ' For "5;#Admin" the "#" is at position 3, so Mid returns "Admin". With no "#", InStr
        ' gives 0 and the whole string is returned.
        intPosition = InStr(1, strUserName, "#")
        fncClearUserNumber = Mid(strUserName, intPosition + 1)
    End Function

    ''' <summary>
    ''' Closing the Application
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub subEnd()
        End
    End Sub

    Public Function DecodeParameterFriendly(ByVal strRawPath As String) As String
        Dim strDecodedPath As String

        strDecodedPath = Replace(strRawPath, "*_*", " ")

        Return strDecodedPath
    End Function

    Public Function EncodeParameterFriendly(ByVal strDBPath As String) As String
        Dim strEncodedPath As String

        ' Keeps a path with spaces as one command-line token, so "My Data" is passed as
        ' "My*_*Data".
        strEncodedPath = Replace(strDBPath, " ", "*_*")

        Return strEncodedPath
    End Function

#End Region

End Module
