Module mGenericFunctions
    Public Const TOOLBARNAME As String = "OLAP Statistics and Reporting for SharePoint"

    Public Const ROW_SEPARATOR As String = ":"
    Public Const COLUMN_SEPARATOR As String = ";"

    Public Const strCalculatedTAG As String = "CALCULATED"
    Public Const strCompositeTAG As String = "COMPOSITE"

    Public Const HELP_MANUAL_FILE As String = "OLAPStatisticsSP.pdf"

#Region "Utility Functions and Subs"

    ''' <summary>
    ''' Return a valid pathway without any ending back-slashes
    ''' </summary>
    ''' <param name="strPath">pathway</param>
    Public Function fncClearEndSlash(ByVal strPath As String) As String
        On Error Resume Next

        ' Removes only one trailing slash: "C:\Data\\" becomes "C:\Data\"; an empty string comes
        ' back unchanged.
        If Right(strPath, 1) = "/" Or Right(strPath, 1) = "\" Then
            fncClearEndSlash = Left(strPath, Len(strPath) - 1)
        Else
            fncClearEndSlash = strPath
        End If

        Err.Clear()
    End Function

    ''' <summary>
    ''' Returns a random value between the specified lowerbound and upperbound
    ''' </summary>
    ''' <param name="Lowerbound"></param>
    ''' <param name="Upperbound"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetRandom(ByVal Lowerbound As Long, ByVal Upperbound As Long)

        ' Int of (Upperbound - Lowerbound) * Rnd() + Lowerbound gives Lowerbound up to Upperbound
        ' - 1; with 1 and 6 the result is 1 to 5.
        Randomize()
        Return Int((Upperbound - Lowerbound) * Rnd() + Lowerbound)
    End Function

    ''' <summary>
    ''' Method used in displaying the PDF help guide
    ''' </summary>
    Public Sub subExecute(ByVal strURL As String)
        On Error Resume Next

        Process.Start(strURL)

        ' Any failure to start the file is treated as no PDF reader being associated.
        If Err.Number <> 0 Then
            'You either have not installed a PDF reader or have not assigned the PDF to open with it.
            If MsgBox("No Application is associated with this file format (PDF)!" & vbCrLf & _
                      "Do you want to download and install the FREE Adobe Reader?", _
                      MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, TOOLBARNAME) = MsgBoxResult.Yes Then
                Process.Start("http://get.adobe.com/reader/")
            End If
        End If

        Err.Clear()
    End Sub

#End Region

End Module
