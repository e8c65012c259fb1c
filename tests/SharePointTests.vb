Imports OLAPSPManager

''' <summary>
''' cSharePointConnection against the SharePoint stand-in (stubs/SharePointServer) serving
''' SampleSite.xml on a free loopback port, called the way fMain calls it.
''' </summary>
Public Class SharePointTests
    Inherits SharePointSite

    ' Retrieve, tree click on a list of the sub-site, Run Statistics.
    <Fact>
    Public Sub SiteTreeFieldsAndItems()
        Dim strListName As String = ""
        Dim objSP As New cSharePointConnection
        objSP.ServerPath = GetSiteURLAndListName(strBase & "/sites/demo/", strListName)
        Assert.True(objSP.ConnectWebs(False))

        Dim colSites = objSP.GetAllSites().Values.ToList()
        Assert.Equal({"Demo Sales", "Support Team"}, colSites.Select(Function(s) s.sName))
        Assert.Equal(strBase & "/sites/demo/support", colSites(1).sURL)
        Dim objList As cField = objSP.GetAllLists(colSites(1).sURL & "/").Values.Single()
        Assert.Equal("Issues", objList.sName)

        ' Issues exists only on the sub-site, so the fields come from the list's own site.
        Dim dicFields = objSP.GetListFields(objList.GUID, True)
        Assert.Equal("User", dicFields("AssignedTo").Attributes("Type").Value)

        Dim objItems As Xml.XmlNode = objSP.GetListItems(objList.sName, "<FieldRef Name=""AssignedTo""></FieldRef>")
        Dim colRows = objItems.ChildNodes(1).ChildNodes.Cast(Of Xml.XmlNode).Where(Function(n) n.Attributes IsNot Nothing).ToList()
        Assert.Equal(6, colRows.Count)
        Assert.Equal("9;#Tom Walker", colRows(0).Attributes("ows_AssignedTo").Value)
        Assert.Null(colRows(0).Attributes("ows_Status"))
    End Sub

    ' A typed list URL: an unknown list gives no fields (fMain falls back to the tree); a site that
    ' does not exist or a server that does not answer fails ConnectWebs.
    <Fact>
    Public Sub UnknownListSiteOrServer()
        Dim objSP As New cSharePointConnection
        objSP.ServerPath = strBase & "/sites/demo"
        Assert.Equal(0, objSP.GetListFields("NoSuchList", False).Count)
        objSP.ServerPath = strBase & "/sites/nosuch"
        Assert.False(objSP.ConnectWebs(False))
        objServer.Stop()
        objSP.ServerPath = strBase & "/sites/demo"
        Assert.False(objSP.ConnectWebs(False))
    End Sub

    <Fact>
    Public Sub SiteURLAndListNameFromTypedURL()
        Dim strListName As String = ""
        Assert.Equal("http://host/sites/demo", GetSiteURLAndListName("http://host/sites/demo/Lists/Sales%20Data/AllItems.aspx", strListName))
        Assert.Equal("Sales Data", strListName)
        strListName = ""
        Assert.Equal("http://host/sites/demo", GetSiteURLAndListName("http://host/sites/demo/", strListName))
        Assert.Equal("", strListName)
    End Sub

End Class
