' Stand-in for SharePoint's Webs and Lists web services (<site>/_vti_bin/Webs.asmx and Lists.asmx).
' It is not SharePoint: it answers only the SOAP calls the manager's proxies make (GetWeb,
' GetWebCollection, GetListCollection, GetList, GetListItems) from a data file of sites, lists,
' fields and rows, in the shapes SharePoint answers with.
Imports System.Net
Imports System.Xml

''' <summary>
''' HttpListener on 127.0.0.1 that reads a SOAP 1.1 request, finds the site from the path before
''' "/_vti_bin/" and answers from the data file; an unknown site, list or method gives a SOAP fault.
''' </summary>
Public Class SoapServer

    Private Const SP_NS As String = "http://schemas.microsoft.com/sharepoint/soap/"
    Private Const SOAP_NS As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private objData As XmlDocument
    Private objListener As HttpListener

    Public Sub New(ByVal intPort As Integer, ByVal strDataFile As String)
        objData = New XmlDocument
        objData.Load(strDataFile)
        objListener = New HttpListener
        objListener.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
    End Sub

    Public Sub Start()
        objListener.Start()
        Dim objThread As New Threading.Thread(AddressOf Listen)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Public Sub [Stop]()
        objListener.Close()
    End Sub

    Private Sub Listen()
        Do
            Dim objContext As HttpListenerContext
            Try
                objContext = objListener.GetContext()
            Catch ex As Exception
                ' Close() ends GetContext with an exception.
                Exit Do
            End Try
            Answer(objContext)
        Loop
    End Sub

    Private Sub Answer(ByVal objContext As HttpListenerContext)
        Dim objOut As New XmlDocument
        Dim objBody As XmlElement
        Dim objEnvelope As XmlElement = objOut.CreateElement("soap", "Envelope", SOAP_NS)
        objOut.AppendChild(objEnvelope)
        objBody = objOut.CreateElement("soap", "Body", SOAP_NS)
        objEnvelope.AppendChild(objBody)
        Try
            Dim objRequest As New XmlDocument
            objRequest.Load(objContext.Request.InputStream)
            Dim objCall As XmlElement = Nothing
            For Each objNode As XmlNode In objRequest.DocumentElement.Item("Body", SOAP_NS).ChildNodes
                If objNode.NodeType = XmlNodeType.Element Then objCall = objNode
            Next
            Dim strPath As String = Uri.UnescapeDataString(objContext.Request.Url.AbsolutePath)
            Dim intVtiBin As Integer = strPath.IndexOf("/_vti_bin/", StringComparison.OrdinalIgnoreCase)
            If intVtiBin < 0 Then Throw New ApplicationException("Not a web service address: " & strPath)
            Dim objSite As XmlElement = FindSite(strPath.Substring(0, intVtiBin))
            If objSite Is Nothing Then Throw New ApplicationException("There is no site at """ & strPath.Substring(0, intVtiBin) & """.")
            Dim strBase As String = objContext.Request.Url.GetLeftPart(UriPartial.Authority)

            Dim objResponse As XmlElement = objOut.CreateElement(objCall.LocalName & "Response", SP_NS)
            Dim objResult As XmlElement = objOut.CreateElement(objCall.LocalName & "Result", SP_NS)
            objBody.AppendChild(objResponse)
            objResponse.AppendChild(objResult)
            objResult.AppendChild(Execute(objOut, objCall, objSite, strBase))
            objContext.Response.StatusCode = 200
        Catch ex As Exception
            objBody.RemoveAll()
            Dim objFault As XmlElement = objOut.CreateElement("soap", "Fault", SOAP_NS)
            objBody.AppendChild(objFault)
            objFault.AppendChild(objOut.CreateElement("faultcode")).InnerText = "soap:Server"
            objFault.AppendChild(objOut.CreateElement("faultstring")).InnerText = ex.Message
            objFault.AppendChild(objOut.CreateElement("detail")).AppendChild(objOut.CreateElement("errorstring", SP_NS)).InnerText = ex.Message
            objContext.Response.StatusCode = 500
        End Try

        ' Indented, so that whitespace nodes lie between the elements as SharePoint sends them.
        Dim objSettings As New XmlWriterSettings
        objSettings.Indent = True
        objSettings.Encoding = New Text.UTF8Encoding(False)
        objContext.Response.ContentType = "text/xml; charset=utf-8"
        Using objWriter As XmlWriter = XmlWriter.Create(objContext.Response.OutputStream, objSettings)
            objOut.Save(objWriter)
        End Using
        objContext.Response.Close()
    End Sub

    Private Function Execute(ByVal objOut As XmlDocument, ByVal objCall As XmlElement, ByVal objSite As XmlElement, ByVal strBase As String) As XmlElement
        Select Case objCall.LocalName
            Case "GetWeb"
                Dim strWebUrl As String = Parameter(objCall, "webUrl")
                If Uri.IsWellFormedUriString(strWebUrl, UriKind.Absolute) Then
                    objSite = FindSite(Uri.UnescapeDataString(New Uri(strWebUrl).AbsolutePath))
                    If objSite Is Nothing Then Throw New ApplicationException("There is no site at """ & strWebUrl & """.")
                End If
                Return WebElement(objOut, objSite, strBase)

            Case "GetWebCollection"
                Dim objWebs As XmlElement = objOut.CreateElement("Webs", SP_NS)
                For Each objSub As XmlElement In ChildElements(objSite, "Site")
                    objWebs.AppendChild(WebElement(objOut, objSub, strBase))
                Next
                Return objWebs

            Case "GetListCollection"
                Dim objLists As XmlElement = objOut.CreateElement("Lists", SP_NS)
                For Each objList As XmlElement In ChildElements(objSite, "List")
                    objLists.AppendChild(ListElement(objOut, objSite, objList))
                Next
                Return objLists

            Case "GetList"
                Dim objList As XmlElement = FindList(objSite, Parameter(objCall, "listName"))
                Dim objAnswer As XmlElement = ListElement(objOut, objSite, objList)
                Dim objFields As XmlElement = objOut.CreateElement("Fields", SP_NS)
                objAnswer.AppendChild(objFields)
                For Each objField As XmlElement In ChildElements(objList.Item("Fields"), "Field")
                    objFields.AppendChild(CopyToNamespace(objOut, objField))
                Next
                Return objAnswer

            ' SharePoint's GetListItems filters and orders rows by the CAML query parameter and
            ' also honours viewName and queryOptions. This stub never reads any of those, so every
            ' row of the list comes back in data-file order, cut only by rowLimit.
            Case "GetListItems"
                Return ListItems(objOut, objCall, objSite)

            Case Else
                Throw New ApplicationException("The method " & objCall.LocalName & " is not served by this stand-in.")
        End Select
    End Function

    ''' <summary>
    ''' listitems / rs:data / z:row: only the fields named in viewFields (all when none is named) and
    ''' ID, as ows_ attributes; empty values are left out; User values become "id;#Name" and Lookup
    ''' values "id;#shown value" of the looked-up item.
    ''' </summary>
    Private Function ListItems(ByVal objOut As XmlDocument, ByVal objCall As XmlElement, ByVal objSite As XmlElement) As XmlElement
        Dim objList As XmlElement = FindList(objSite, Parameter(objCall, "listName"))
        Dim dicFields As New Dictionary(Of String, XmlElement)
        For Each objField As XmlElement In ChildElements(objList.Item("Fields"), "Field")
            dicFields(objField.GetAttribute("Name")) = objField
        Next

        Dim colNames As New List(Of String)
        colNames.Add("ID")
        Dim objViewFields As XmlElement = ParameterElement(objCall, "viewFields")
        If Not objViewFields Is Nothing Then
            For Each objRef As XmlElement In objViewFields.GetElementsByTagName("FieldRef")
                If Not colNames.Contains(objRef.GetAttribute("Name")) Then colNames.Add(objRef.GetAttribute("Name"))
            Next
        End If
        If colNames.Count = 1 Then colNames.AddRange(dicFields.Keys)

        ' A missing or unreadable rowLimit leaves 0 here, which means no limit at all. SharePoint
        ' instead falls back to the row limit of the named or default view.
        Dim intLimit As Integer
        Integer.TryParse(Parameter(objCall, "rowLimit"), intLimit)

        Dim objItems As XmlElement = objOut.CreateElement("listitems", SP_NS)
        objItems.SetAttribute("xmlns:rs", "urn:schemas-microsoft-com:rowset")
        objItems.SetAttribute("xmlns:z", "#RowsetSchema")
        Dim objRowData As XmlElement = objOut.CreateElement("rs", "data", "urn:schemas-microsoft-com:rowset")
        objItems.AppendChild(objRowData)

        For Each objRow As XmlElement In ChildElements(objList.Item("Rows"), "Row")
            If intLimit > 0 And objRowData.ChildNodes.Count >= intLimit Then Exit For
            Dim objZRow As XmlElement = objOut.CreateElement("z", "row", "#RowsetSchema")
            For Each strName As String In colNames
                Dim strValue As String = objRow.GetAttribute(strName)
                If strValue <> "" And dicFields.ContainsKey(strName) Then
                    Select Case dicFields(strName).GetAttribute("Type")
                        Case "User"
                            strValue = strValue & ";#" & FindUserName(strValue)
                        Case "Lookup"
                            Dim objTarget As XmlElement = FindList(objSite, dicFields(strName).GetAttribute("List"))
                            Dim strShowField As String = dicFields(strName).GetAttribute("ShowField")
                            If strShowField = "" Then strShowField = "Title"
                            strValue = strValue & ";#" & FindRow(objTarget, strValue).GetAttribute(strShowField)
                    End Select
                End If
                If strValue <> "" Then objZRow.SetAttribute("ows_" & strName, strValue)
            Next
            objRowData.AppendChild(objZRow)
        Next
        ' Only ItemCount is set on rs:data. When rows are cut off by rowLimit, SharePoint also
        ' sends ListItemCollectionPositionNext for paging, but this stub never does, so no further
        ' pages can be asked for.
        objRowData.SetAttribute("ItemCount", objRowData.ChildNodes.Count)
        Return objItems
    End Function

    ''' <summary>
    ''' SharePoint's Web element also carries attributes such as Description, Language and Theme.
    ''' This stub sends only Title and Url.
    ''' </summary>
    Private Function WebElement(ByVal objOut As XmlDocument, ByVal objSite As XmlElement, ByVal strBase As String) As XmlElement
        Dim objWeb As XmlElement = objOut.CreateElement("Web", SP_NS)
        objWeb.SetAttribute("Title", objSite.GetAttribute("Title"))
        objWeb.SetAttribute("Url", strBase & SitePath(objSite))
        Return objWeb
    End Function

    ''' <summary>
    ''' SharePoint's List elements carry many more attributes, such as BaseType, Created and
    ''' Modified. This stub sends only ID, Title, DefaultViewUrl, WebFullUrl and ItemCount.
    ''' </summary>
    Private Function ListElement(ByVal objOut As XmlDocument, ByVal objSite As XmlElement, ByVal objList As XmlElement) As XmlElement
        Dim objAnswer As XmlElement = objOut.CreateElement("List", SP_NS)
        objAnswer.SetAttribute("ID", objList.GetAttribute("ID"))
        objAnswer.SetAttribute("Title", objList.GetAttribute("Title"))
        objAnswer.SetAttribute("DefaultViewUrl", SitePath(objSite) & "/" & objList.GetAttribute("Url") & "/AllItems.aspx")
        objAnswer.SetAttribute("WebFullUrl", SitePath(objSite))
        objAnswer.SetAttribute("ItemCount", ChildElements(objList.Item("Rows"), "Row").Count)
        Return objAnswer
    End Function

    ''' <summary>
    ''' Field elements of the data file are in no namespace; SharePoint's are in its soap namespace.
    ''' </summary>
    Private Function CopyToNamespace(ByVal objOut As XmlDocument, ByVal objSource As XmlElement) As XmlElement
        Dim objCopy As XmlElement = objOut.CreateElement(objSource.LocalName, SP_NS)
        For Each objAttribute As XmlAttribute In objSource.Attributes
            objCopy.SetAttribute(objAttribute.Name, objAttribute.Value)
        Next
        For Each objChild As XmlNode In objSource.ChildNodes
            If objChild.NodeType = XmlNodeType.Element Then
                objCopy.AppendChild(CopyToNamespace(objOut, objChild))
            ElseIf objChild.NodeType = XmlNodeType.Text Then
                objCopy.AppendChild(objOut.CreateTextNode(objChild.Value))
            End If
        Next
        Return objCopy
    End Function

    Private Function SitePath(ByVal objSite As XmlElement) As String
        Return objSite.GetAttribute("Url").TrimEnd("/"c)
    End Function

    Private Function FindSite(ByVal strPath As String) As XmlElement
        For Each objSite As XmlElement In objData.GetElementsByTagName("Site")
            If String.Equals(SitePath(objSite), strPath.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase) Then Return objSite
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A list is named by its title, its ID (with or without braces) or its URL name.
    ''' </summary>
    Private Function FindList(ByVal objSite As XmlElement, ByVal strName As String) As XmlElement
        Dim strKey As String = strName.Trim("{"c, "}"c)
        For Each objList As XmlElement In ChildElements(objSite, "List")
            For Each strAttribute As String In New String() {"Title", "ID", "Url"}
                If String.Equals(objList.GetAttribute(strAttribute).Trim("{"c, "}"c), strKey, StringComparison.OrdinalIgnoreCase) Then Return objList
            Next
        Next
        Throw New ApplicationException("The list """ & strName & """ does not exist on this site.")
    End Function

    Private Function FindRow(ByVal objList As XmlElement, ByVal strID As String) As XmlElement
        For Each objRow As XmlElement In ChildElements(objList.Item("Rows"), "Row")
            If objRow.GetAttribute("ID") = strID Then Return objRow
        Next
        Throw New ApplicationException("Item " & strID & " does not exist in list " & objList.GetAttribute("Title") & ".")
    End Function

    Private Function FindUserName(ByVal strID As String) As String
        For Each objUser As XmlElement In objData.GetElementsByTagName("User")
            If objUser.GetAttribute("ID") = strID Then Return objUser.GetAttribute("Name")
        Next
        Throw New ApplicationException("User " & strID & " does not exist.")
    End Function

    Private Function ChildElements(ByVal objParent As XmlElement, ByVal strName As String) As List(Of XmlElement)
        Dim colChildren As New List(Of XmlElement)
        If Not objParent Is Nothing Then
            For Each objNode As XmlNode In objParent.ChildNodes
                If objNode.NodeType = XmlNodeType.Element AndAlso objNode.LocalName = strName Then colChildren.Add(objNode)
            Next
        End If
        Return colChildren
    End Function

    Private Function ParameterElement(ByVal objCall As XmlElement, ByVal strName As String) As XmlElement
        For Each objNode As XmlNode In objCall.ChildNodes
            If objNode.NodeType = XmlNodeType.Element AndAlso objNode.LocalName = strName Then Return objNode
        Next
        Return Nothing
    End Function

    Private Function Parameter(ByVal objCall As XmlElement, ByVal strName As String) As String
        Dim objParameter As XmlElement = ParameterElement(objCall, strName)
        If objParameter Is Nothing Then Return ""
        Return objParameter.InnerText
    End Function

End Class
