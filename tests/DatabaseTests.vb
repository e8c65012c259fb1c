Imports OLAPSPManager

Public Class DatabaseTests

    ''' <summary>
    ''' Export to Database / Run Statistics: the list's items go into the database file through
    ''' subFillDataToDB, and the statistics tool's SELECT, built from the selection the manager
    ''' stores, reads them back typed as the manager declared them, the calculated field included.
    ''' </summary>
    <Fact>
    Public Sub ItemsTheManagerWritesAreReadBackByTheTool()
        Dim objFields As New cSharePointFields
        objFields.FromString("Title;Title;Text;None;:Amount;Amount;Number;Sum;:Cost;Cost;Currency;Sum;:" &
                             "Due;Due;DateTime;None;:Done;Done;Boolean;None;:" &
                             "Ratio;Ratio;Number;Sum;CALCULATED(IIf(Cost<>0,Amount / Cost, 0)) AS [Ratio]|Amount,Cost|0|DIVIDE")
        Dim xmlRows As New Xml.XmlDocument
        xmlRows.LoadXml("<data><row ows_Title=""O'Brien"" ows_Amount=""4"" ows_Cost=""0"" ows_Due=""2024-03-01 10:30:00"" ows_Done=""1""/>" &
                        "<row ows_Title="""" ows_Amount=""5"" ows_Cost=""2"" ows_Due=""2023-12-31 00:00:00"" ows_Done=""0""/></data>")
        Dim dicItems As New Dictionary(Of String, cData)
        For Each xmlRow As Xml.XmlNode In xmlRows.DocumentElement.ChildNodes
            Dim objItem As New cData
            objItem.FromXMLAttributes(xmlRow.Attributes, objFields)
            dicItems.Add(CStr(dicItems.Count + 1), objItem)
        Next
        ' An item left Nothing is skipped, not written as an empty row.
        dicItems.Add("3", Nothing)

        strFullAccessFilePath = IO.Path.Combine(IO.Path.GetTempPath(), "DatabaseTests.mdb")
        Assert.True(subFillDataToDB(dicItems, objFields, New ProgressBar, New Label, False))

        Dim objConnection As New OleDb.OleDbConnection
        objConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFullAccessFilePath
        Dim objDataSet As New DataSet
        Dim strSQL As String = New OLAPStatisticsForSharePoint.cSelectedFields().FromString(objFields.ToStringRecord)
        Dim objDataAdapter As New OleDb.OleDbDataAdapter(strSQL, objConnection)
        objDataAdapter.Fill(objDataSet)
        Dim tblItems As DataTable = objDataSet.Tables(0)

        Assert.Equal({"ItemID", "Title", "Amount", "Cost", "Due", "Done", "Ratio"}, tblItems.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal({GetType(Long), GetType(String), GetType(Long), GetType(Decimal), GetType(Date), GetType(Boolean), GetType(Double)},
                     tblItems.Columns.Cast(Of DataColumn).Select(Function(c) c.DataType))
        Assert.Equal(2, tblItems.Rows.Count)
        Assert.Equal({1L, "O'Brien", 4L, 0D, #3/1/2024 10:30:00 AM#, True, 0.0}, tblItems.Rows(0).ItemArray)
        Assert.Equal({2L, "", 5L, 2D, #12/31/2023#, False, 2.5}, tblItems.Rows(1).ItemArray)
    End Sub

End Class
