Public Module mSharePointURL

    ''' <summary>
    ''' Splits a typed URL at "/Lists/": "http://host/sites/demo/Lists/Sales/AllItems.aspx" returns
    ''' "http://host/sites/demo" and sets strListName to "Sales". Any other URL is the site itself,
    ''' returned without its ending slash, and strListName is left as it is.
    ''' </summary>
    Public Function GetSiteURLAndListName(ByVal strURL As String, ByRef strListName As String) As String
        Dim intLists As Integer = InStr(1, strURL, "/Lists/", CompareMethod.Text)
        If intLists = 0 Then
            Return fncClearEndSlash(strURL)
        End If
        strListName = Uri.UnescapeDataString(Split(Mid(strURL, intLists + 7), "/")(0))
        Return Left(strURL, intLists - 1)
    End Function

End Module
