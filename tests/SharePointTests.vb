Imports Microsoft.Win32
Imports OLAPSPManager

''' <summary>
''' fMain's Retrieve, tree, Favorites and About against the SharePoint stand-in, used the way a
''' user does.
''' </summary>
Public Class SharePointTests
    Inherits SharePointSite

    Private Function Retrieve(ByVal strURL As String) As fMain
        Dim frm As New fMain
        frm.txtURL.Text = strURL
        Click(frm.cmdLoadURL, EventArgs.Empty, "OnClick")
        Return frm
    End Function

    ''' <summary>Each node of the tree as "parent > text", sites by their title.</summary>
    Private Shared Function TreeOf(ByVal colNodes As TreeNodeCollection, Optional ByVal strParent As String = "") As List(Of String)
        Dim colTree As New List(Of String)
        For Each objNode As TreeNode In colNodes
            Dim strText As String = Split(objNode.Text, " (")(0)
            colTree.Add(strParent & strText)
            colTree.AddRange(TreeOf(objNode.Nodes, strText & " > "))
        Next
        Return colTree
    End Function

    ' A site URL gives the tree of the site, its sub-site and their lists, and goes first into the
    ' recent URLs, which keep the newest 20; a list URL naming no list of the site falls back to
    ' that tree.
    <Fact>
    Public Sub RetrieveShowsTheSiteTreeAndKeepsTheURL()
        Dim strSite As String = strBase & "/sites/demo"
        WriteToRegistry(RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "URLsList",
                        String.Join(vbCrLf, Enumerable.Range(1, 20).Select(Function(i) "http://127.0.0.1/old" & i)))
        Using frm As fMain = Retrieve(strSite)
            Dim colTree As String() = {"Demo Sales", "Demo Sales > Regions", "Demo Sales > Sales", "Demo Sales > Support Team", "Support Team > Issues"}
            Assert.Equal(colTree, TreeOf(frm.tvSites.Nodes))
            Dim colURLs As String() = frm.txtURL.Items.Cast(Of String).ToArray()
            Assert.Equal({LCase(strSite), "http://127.0.0.1/old1"}, colURLs.Take(2))
            Assert.Equal({20, "http://127.0.0.1/old19"}, {colURLs.Length, colURLs.Last})

            frm.txtURL.Text = strSite & "/Lists/NoSuch/AllItems.aspx"
            Click(frm.cmdLoadURL, EventArgs.Empty, "OnClick")
            Assert.Equal(colTree, TreeOf(frm.tvSites.Nodes))
        End Using
    End Sub

    <Fact>
    Public Sub RetrieveWarnsOfAnEmptyURLAndASiteThatDoesNotAnswer()
        Using frm As fMain = Retrieve(" ")
            Assert.Equal("You need to enter a valid URL to continue!", frm.lblWarning.Text)
            ' No scheme: not a URL the service proxy takes.
            frm.txtURL.Text = "www.example"
            Click(frm.cmdLoadURL, EventArgs.Empty, "OnClick")
            Assert.Equal("Invalid site or credential! Please try again!", frm.lblWarning.Text)
            Assert.Equal("Please enter a valid SharePoint site and credential!", frm.lblProgressMain.Text)

            frm.lblWarning.Text = ""
            objServer.Stop()
            frm.txtURL.Text = strBase & "/sites/demo"
            Click(frm.cmdLoadURL, EventArgs.Empty, "OnClick")
            Assert.Equal("Invalid site or credential! Please try again!", frm.lblWarning.Text)
            Assert.Equal(0, frm.tvSites.Nodes.Count)
        End Using
    End Sub

    ' Issues lives on the sub-site only, so its fields come from the list's own site.
    <Fact>
    Public Sub ListClickedInTheTreeShowsItsFields()
        Using frm As fMain = Retrieve(strBase & "/sites/demo")
            Dim objNode As TreeNode = frm.tvSites.Nodes.Find(strBase & "/sites/demo/support", True)(0).Nodes(0)
            Click(frm.tvSites, New TreeNodeMouseClickEventArgs(objNode, MouseButtons.Left, 1, 0, 0), "OnNodeMouseClick")
            Dim colCaptions As New List(Of String)
            For intRow As Integer = 1 To frm.fps.DataRowCnt
                colCaptions.Add(Cell(frm.fps, 1, intRow))
            Next
            Assert.Equal({"Assigned To", "Due Date", "Escalated", "Estimate (hours)", "ID", "Status", "Title"}, colCaptions)
            Assert.Equal("Issues (7 Fields)", frm.sb.Items("List").Text)
        End Using
    End Sub

    ' Cancel loads nothing; Load opens the saved list with its saved field selection.
    <Fact>
    Public Sub FavoriteOpensTheSavedListWithItsSelection()
        Dim strSite As String = strBase & "/sites/demo"
        WriteToRegistry(RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "Favorites", strSite & ";Regions;{3F1C6A52-8B0D-4E2A-9C51-7D24E8B1A0C3}")
        WriteFieldsToRegistry(strSite & "/regions", "Manager;Manager;User;;")
        Using frm As New fMain
            AnswerDialog(Of fFavorites)(Sub(f) f.cmdCancel.PerformClick())
            Click(frm.cmdFavorites, EventArgs.Empty, "OnClick")
            Assert.Equal(0, frm.fps.DataRowCnt)

            AnswerDialog(Of fFavorites)(Sub(f) f.cmdLoad.PerformClick())
            Click(frm.cmdFavorites, EventArgs.Empty, "OnClick")
            Assert.Equal({"ID", "Manager", "Region"}, {Cell(frm.fps, 1, 1), Cell(frm.fps, 1, 2), Cell(frm.fps, 1, 3)})
            Assert.Equal({"0", "1", "0"}, {Cell(frm.fps, 4, 1), Cell(frm.fps, 4, 2), Cell(frm.fps, 4, 3)})
        End Using
    End Sub

    ' Behind the trial check's reading of the licence store: no registered email.
    <Fact>
    Public Sub AboutShowsTheProductBuildAndEvaluation()
        ReadLicense()
        Dim strShown() As String = Nothing
        AnswerDialog(Of fAbout)(Sub(f)
                                    strShown = {f.lblTitle.Text, f.lblBuild.Text, f.lblregisteredName.Text}
                                    f.cmdOK.PerformClick()
                                End Sub)
        Using frm As New fMain
            frm.AboutThisProductToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal("OLAP Statistics and Reporting for SharePoint", strShown(0))
        Assert.Matches("^Build \d+\.\d+", strShown(1))
        Assert.Equal("[Evaluation]", strShown(2))
    End Sub

End Class
