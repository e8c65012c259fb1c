''' <summary>
''' Reads a SharePoint site through its web services, Webs.asmx and Lists.asmx under
''' "&lt;site&gt;/_vti_bin/": the site with its sub-sites, their lists, a list's fields and its items.
''' Credentials are mMain's UserName and Password when a user name is set, else the default ones.
''' </summary>
Public Class cSharePointConnection

    ''' <summary>
    ''' The site URL, without a list part.
    ''' </summary>
    Public ServerPath As String

    Private objWebs As WebsService.Webs
    Private objLists As ListService.Lists
    ''' <summary>
    ''' The site of each list GetAllLists found, keyed by the list GUID, so that a list picked in the
    ''' tree is asked at its own site and not at ServerPath.
    ''' </summary>
    Private dicListSites As New Dictionary(Of String, String)
    Private strListSiteURL As String = ""

    Sub New()
        ' https sites: certificates are checked by CertificateOverride.
        Dim objCertificate As New CertificateOverride
        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf objCertificate.RemoteCertificateValidationCallback
    End Sub

    ''' <summary>
    ''' Points the Webs service at ServerPath (blnWSDL True: at the site of the list last asked for)
    ''' and returns whether that site answers.
    ''' </summary>
    Public Function ConnectWebs(ByVal blnWSDL As Boolean) As Boolean
        On Error GoTo ERR_Renamed
        objWebs = New WebsService.Webs
        Connect(objWebs, SiteURL(blnWSDL), "Webs.asmx")
        objWebs.GetWeb(SiteURL(blnWSDL))
        ConnectWebs = True
        Exit Function

' A URL that is not one, a site or a server that does not answer: False.
ERR_Renamed:
        ConnectWebs = False
    End Function

    ''' <summary>
    ''' Points the Lists service at ServerPath (blnWSDL True: at the site of the list last asked for).
    ''' </summary>
    Public Sub ConnectLists(ByVal blnWSDL As Boolean)
        objLists = New ListService.Lists
        Connect(objLists, SiteURL(blnWSDL), "Lists.asmx")
    End Sub

    ''' <summary>
    ''' The site at ServerPath and every site below it, keyed by URL, each parent before its
    ''' children. Nothing when a site does not answer.
    ''' </summary>
    Public Function GetAllSites() As Dictionary(Of String, cField)
        On Error GoTo ERR_Renamed
        Dim dicSites As New Dictionary(Of String, cField)
        AddSite(dicSites, objWebs.GetWeb(ServerPath))
        GetAllSites = dicSites
        Exit Function

ERR_Renamed:
        GetAllSites = Nothing
    End Function

    Private Sub AddSite(ByVal dicSites As Dictionary(Of String, cField), ByVal objWeb As Xml.XmlNode)
        Dim objSite As New cField
        objSite.sName = objWeb.Attributes("Title").Value
        objSite.sURL = objWeb.Attributes("Url").Value
        dicSites.Add(objSite.sURL, objSite)
        Connect(objWebs, objSite.sURL, "Webs.asmx")
        For Each objSubWeb As Xml.XmlNode In objWebs.GetWebCollection().ChildNodes
            If objSubWeb.NodeType = Xml.XmlNodeType.Element Then AddSite(dicSites, objSubWeb)
        Next
    End Sub

    ''' <summary>
    ''' The lists of a site, keyed by GUID: sName the title, sURL the URL of its default view. Nothing
    ''' when the site does not answer.
    ''' </summary>
    Public Function GetAllLists(ByVal strSiteURL As String) As Dictionary(Of String, cField)
        On Error GoTo ERR_Renamed
        Dim dicLists As New Dictionary(Of String, cField)
        Dim objService As New ListService.Lists
        Connect(objService, strSiteURL, "Lists.asmx")
        For Each objNode As Xml.XmlNode In objService.GetListCollection().ChildNodes
            If objNode.NodeType = Xml.XmlNodeType.Element Then
                Dim objList As New cField
                objList.sName = objNode.Attributes("Title").Value
                objList.GUID = objNode.Attributes("ID").Value
                objList.sURL = New Uri(New Uri(strSiteURL), objNode.Attributes("DefaultViewUrl").Value).AbsoluteUri
                dicLists.Add(objList.GUID, objList)
                dicListSites(objList.GUID) = strSiteURL
            End If
        Next
        GetAllLists = dicLists
        Exit Function

ERR_Renamed:
        GetAllLists = Nothing
    End Function

    ''' <summary>
    ''' The Field elements of a list (name or GUID), keyed by internal name. blnWSDL True asks at the
    ''' site GetAllLists found the list in, False at ServerPath; GetListItems then asks at the same
    ''' site. Empty when the list or the site does not answer.
    ''' </summary>
    Public Function GetListFields(ByVal strList As String, ByVal blnWSDL As Boolean) As Dictionary(Of String, Xml.XmlNode)
        Dim dicFields As New Dictionary(Of String, Xml.XmlNode)
        On Error GoTo ERR_Renamed
        GetListFields = dicFields
        If blnWSDL And dicListSites.ContainsKey(strList) Then
            strListSiteURL = dicListSites(strList)
        End If
        ConnectLists(blnWSDL)
        For Each objField As Xml.XmlNode In objLists.GetList(strList).Item("Fields").ChildNodes
            If objField.NodeType = Xml.XmlNodeType.Element Then
                If Not dicFields.ContainsKey(objField.Attributes("Name").Value) Then
                    dicFields.Add(objField.Attributes("Name").Value, objField)
                End If
            End If
        Next
        Exit Function

ERR_Renamed:
        dicFields.Clear()
    End Function

    ''' <summary>
    ''' All items of the list with the fields named by strViewFields (FieldRef elements), as the
    ''' service answers: listitems, whose rs:data holds one z:row with ows_ attributes per item.
    ''' </summary>
    Public Function GetListItems(ByVal strListName As String, ByVal strViewFields As String) As Xml.XmlNode
        Dim objDocument As New Xml.XmlDocument
        Dim objViewFields As Xml.XmlElement = objDocument.CreateElement("ViewFields")
        objViewFields.InnerXml = strViewFields
        Return objLists.GetListItems(strListName, Nothing, Nothing, objViewFields, CStr(Integer.MaxValue), Nothing, Nothing)
    End Function

    Private Function SiteURL(ByVal blnWSDL As Boolean) As String
        If blnWSDL And strListSiteURL <> "" Then Return strListSiteURL
        Return ServerPath
    End Function

    Private Sub Connect(ByVal objService As Web.Services.Protocols.SoapHttpClientProtocol, ByVal strSiteURL As String, ByVal strService As String)
        objService.Url = fncClearEndSlash(strSiteURL) & "/_vti_bin/" & strService
        If UserName <> "" Then
            objService.Credentials = New Net.NetworkCredential(UserName, Password)
        Else
            objService.Credentials = Net.CredentialCache.DefaultCredentials
        End If
    End Sub

End Class
