Public Class fMain
    ''' <summary>
    ''' Fields of the current list, keyed by internal name. Replaced on every LoadSPList that finds
    ''' fields, and read by LoadFields, GetMeasureField, GetDataToDB and the dimension and
    ''' calculated-field dialogs. SetSelectedFields may add saved custom fields to it, keyed by
    ''' caption instead.
    ''' </summary>
    Dim objListFields As cSharePointFields
    ''' <summary>
    ''' Assigned to the grid's ButtonDrawMode when subSetupGrid sets up the measure column.
    ''' </summary>
    Private Const SS_BDM_CURRENT_ROW = 4

    ''' <summary>
    ''' Replaced by a new connection each time a site is loaded from the URL box or from favourites;
    ''' GetDataToDB creates one itself only when none exists yet.
    ''' </summary>
    Private objSharePoint As cSharePointConnection
    ''' <summary>
    ''' Re-entry guard for GetDataToDB. It is set once a run starts and cleared at the L2 exit,
    ''' which every path including the error handler reaches, so a second click during a run returns
    ''' at once.
    ''' </summary>
    Private blnProcessing As Boolean
    ''' <summary>
    ''' Written into the data type column of rows made by the dimension dialog, both for new rows
    ''' and for rows edited by double-click.
    ''' </summary>
    Private Const COMPOSITE_FIELD As String = "Composite Field"
    Private Const CALCULATED_FIELD As String = "Calculated Field"
    ''' <summary>
    ''' Site the current list belongs to; together with strListName it forms the registry key of the
    ''' saved field selection, so LoadFields and GetDataToDB must see the same value.
    ''' </summary>
    Private strSiteURL As String
    Private strListName As String
    ''' <summary>
    ''' Identifier passed to GetListFields. When empty, LoadSPList uses the list name instead, which
    ''' is the case for lists reached by typing a URL, since cmdLoadURL_Click clears it.
    ''' </summary>
    Private strListGUID As String

    ''' <summary>
    ''' Returns the URL one level up. The input goes through fncClearEndSlash, is cut just after its
    ''' last "/", and goes through fncClearEndSlash again. Example: "aa/bbb/cc" (9 characters) has
    ''' its last "/" at position 7, so Left keeps "aa/bbb/" before the second call. cmdLoadURL_Click
    ''' uses the result to find the tree node of the parent site.
    ''' </summary>
    Private Function GetParentSiteURL(ByVal strSubSiteUrL As String) As String
1:
        On Error GoTo L0
2:
3:
        Dim lPosition As Long
4:
        Dim tempStr As String = fncClearEndSlash(strSubSiteUrL)
5:
        ' Inputs of seven characters or fewer are not cut, only passed through fncClearEndSlash
        ' twice.
        If Len(tempStr) > 7 Then
6:
            ' With no "/" at all, InStrRev gives 0 and Left returns an empty string.
            lPosition = InStrRev(tempStr, "/")
7:
            tempStr = Strings.Left(tempStr, CInt(lPosition))
8:
        End If
9:
        GetParentSiteURL = fncClearEndSlash(tempStr)
10:
        Exit Function
L0:
11:
        ' On an error the handler runs and the function returns Nothing.
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.GetParentSiteURL")
    End Function
#Region "Treeview"
    ''' <summary>
    ''' Connects to the URL typed in txtURL. A URL that names a list loads that list straight into
    ''' the grid and leaves the tree hidden. A site URL, or a list that fails to load, fills tvSites
    ''' with every site from GetAllSites and the lists of each. On connection failure only the
    ''' warning and the wait panel are shown. L1 is the tree build, L2 the shared tidy-up of the
    ''' wait panel, and L3 the error handler.
    ''' </summary>
    Private Sub cmdLoadURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadURL.Click
        Dim intCounter As Integer
        On Error GoTo L3
        objSharePoint = New cSharePointConnection
        Dim dicSites As Dictionary(Of String, cField) = Nothing
        Dim dicList As Dictionary(Of String, cField) = Nothing
        Dim nodeSite As TreeNode = Nothing
        Dim Site, List As cField
        Dim nodeList As TreeNode = Nothing
        Dim NodeCurrent As TreeNode = Nothing
        Dim strOriginalURL As String = ""

1:
        ' Panels, the Site and List texts of sb, and the current site, list and GUID are reset
        ' before anything else, so a failed attempt leaves no state from the previous list.
        Me.pLeft.Visible = False
2:
        Me.pRight.Visible = False
        lblWarning.Visible = False
        Me.tvSites.Nodes.Clear()
        Me.pWait.Visible = True

        Me.pFields.Visible = True
        sb.Items("Site").Text = ""
        sb.Items("List").Text = ""
        strListName = ""
        strListGUID = ""
        strSiteURL = ""

100:
        ' A blank box stops here with the warning shown; objSharePoint has already been replaced
        ' by an unconnected instance.
        If Trim(txtURL.Text) = "" Then
            lblWarning.Text = "You need to enter a valid URL to continue!"
            lblWarning.Visible = True
            Exit Sub
        End If
110:
        ' strListName was cleared above, so a non-empty value after this call can only have come
        ' through its second argument. An empty ServerPath sends control to the last Else branch.
        objSharePoint.ServerPath = GetSiteURLAndListName(Trim(txtURL.Text), strListName)
120:
        pb.Maximum = 10
130:
        pb.Value = 2
140:
        pb.Visible = True
150:
        lblProgressMain.Text = "Please wait... connecting to site!"
160:
        If objSharePoint.ServerPath <> "" Then
170:
            ' The URL is saved to the registry history only after ConnectWebs succeeds; on failure
            ' the Else branch shows the credential warning.
            If objSharePoint.ConnectWebs(False) Then
180:
                ' Saving first and then clearing and reloading txtURL's items puts the new URL at
                ' the top of the dropdown; the box's text is put back from strOriginalURL
                ' afterwards.
                saveURLsToRegistry(Trim(txtURL.Text))
190:
                strOriginalURL = Trim(txtURL.Text)
200:
                txtURL.Items.Clear()
210:
                LoadURLsFromRegistry()
220:
                txtURL.Text = strOriginalURL
230:
                sb.Items("Site").Text = LCase(objSharePoint.ServerPath)
                ' A list name in the URL tries the direct load first; without one, control falls
                ' into the tree build at L1.
                If strListName <> "" Then
                    sb.Items("List").Text = strListName
260:
                    ' A list that fails to load falls back to the whole site tree at L1; success
                    ' jumps to L2. The site is set first: LoadFields reads the saved selection
                    ' under the site and list.
                    strSiteURL = objSharePoint.ServerPath
                    ' LoadSPList returns True as soon as GetListFields returned any field, even if
                    ' filtering leaves none for the grid, and False after an error.
                    If LoadSPList(False) Then
                        strSiteURL = objSharePoint.ServerPath
300:
                        ' A direct load shows only the grid. Hiding pLeft before subFormResize
                        ' makes pRight take the full width.
                        Me.pLeft.Visible = False
310:
                        Me.pFields.Visible = False
320:
                        subFormResize()
330:
340:
                    Else
350:
                        GoTo L1
360:
                    End If
370:
                    ' Skips the tree build after a successful direct load.
                    GoTo L2
                End If
L1:
                ' Each site goes under the node of its parent URL if that node already exists,
                ' else at the root, so nesting depends on GetAllSites yielding parents before
                ' their subsites. Nothing or an empty dictionary leaves the tree empty and falls
                ' through to L2.
                dicSites = objSharePoint.GetAllSites
390:
                If Not dicSites Is Nothing Then
400:
                    If dicSites.Count > 0 Then
410:
                        Me.pLeft.Visible = True
420:
                        subFormResize()
430:
                        Me.pWait.Visible = True
440:
                        Me.pFields.Visible = True
450:
                        Me.pb.Visible = True
460:
                        Me.pb.Maximum = dicSites.Count
470:
                        Me.lblProgressMain.Text = "Please wait... retrieving sites and lists"
480:
                        For Each Site In dicSites.Values
490:
                            ' DoEvents lets the form repaint and update its labels between sites
                            ' while this loop runs on the UI thread.
                            System.Windows.Forms.Application.DoEvents()
500:
                            intCounter = intCounter + 1
510:
                            ' Errors from the progress update alone are ignored, so a value the
                            ' control rejects cannot abort the tree build; the handler is restored
                            ' right after.
                            On Error Resume Next
520:
                            Me.pb.Value = intCounter
530:
                            Err.Clear()
540:
                            On Error GoTo L3
560:
                            Me.lblProgressMain.Text = "Please wait... retrieving site '" & Site.sName & "'"
30:
                            On Error GoTo L3
31:
                            Me.lblWarning.Text = "Please wait... retrieving site '" & Site.sName & "'"
32:
                            ' Node keys are site URLs, so looking up the parent URL with
                            ' searchAllChildren True finds the parent's node at any depth; the
                            ' first match is used.
                            Dim sSiteURL As String = GetParentSiteURL(Site.sURL)
33:
                            Dim sTNs() As TreeNode = Me.tvSites.Nodes.Find(sSiteURL, True)
34:
                            If sTNs.Length > 0 Then
35:
                                Dim Node As TreeNode = sTNs(0)
36:
                                ' The site URL is both the key used by later Find calls and the
                                ' Tag that tvSites_NodeMouseClick reads from a list's parent as
                                ' strSiteURL.
                                nodeSite = Node.Nodes.Add(Site.sURL, Site.sName & " (" & LCase(Site.sURL) & ")", "site")
37:
                                nodeSite.Tag = Site.sURL
38:
                            Else
39:
                                nodeSite = Me.tvSites.Nodes.Add(Site.sURL, Site.sName & " (" & LCase(Site.sURL) & ")", "site")
40:
                                nodeSite.Tag = Site.sURL
41:
                            End If
                            ' Lists are fetched per site, so the loop makes one GetAllLists call
                            ' for each site.
                            dicList = objSharePoint.GetAllLists(fncClearEndSlash(Site.sURL) & "/")
650:
                            If Not dicList Is Nothing Then
660:
                                If dicList.Count > 0 Then
670:
                                    For Each List In dicList.Values
680:
                                        System.Windows.Forms.Application.DoEvents()
690:
700:
                                        ' List nodes are leaves keyed by list URL, labelled with
                                        ' the list name and tagged with its GUID.
                                        ' tvSites_NodeMouseClick turns text and tag into
                                        ' strListName and strListGUID.
                                        nodeList = nodeSite.Nodes.Add(List.sURL, List.sName, "list")
                                        nodeList.Tag = List.GUID
710:
                                    Next
720:
                                End If
730:
                            End If
                            nodeSite = Nothing
740:
                        Next
                    End If
750:
                End If
760:
' Shared end of both the tree build and a direct list load.
L2:
780:
                Me.lblProgressMain.Text = ""
790:
                Me.pWait.Visible = False
800:
                Me.pb.Visible = False
810:
            Else
820:
                ' A failed ConnectWebs keeps the wait panel visible as the message area, and
                ' nothing is loaded.
                Me.lblWarning.Text = "Invalid site or credential! Please try again!"
830:
                Me.lblProgressMain.Text = "Please enter a valid SharePoint site and credential!"
                lblWarning.Visible = True
840:
                Me.pWait.Visible = True
850:
                Me.pb.Visible = False
860:
            End If
870:
        Else
880:
            ' Empty ServerPath: the same visible state as a failed connection but without the
            ' warning text.
            Me.pWait.Visible = True
890:
            Me.pb.Visible = False
900:
        End If
        ' Runs on every path that does not go to L3, including after a direct load when the tree
        ' is empty.
        Me.tvSites.ExpandAll()
910:
        ' Releases the dictionaries; at this point dicList only holds the last site's lists.
        If Not dicSites Is Nothing Then
920:
            dicSites.Clear()
930:
        End If
940:
        dicSites = Nothing
950:
        If Not dicList Is Nothing Then
960:
            dicList.Clear()
970:
        End If
980:
        dicList = Nothing
990:
        Site = Nothing
1000:
        List = Nothing
1010:
        Exit Sub
L3:
1020:
        ' After an error the panels keep whatever visibility they had when it happened.
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.cmdLoadURL_Click")
    End Sub

#End Region

    ''' <summary>
    ''' Checks the licence first. When subGetLicense returns False, subEnd is called before any of
    ''' the setup below.
    ''' </summary>
    Private Sub fMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
40:
        If Not subGetLicense() Then
70:
            subEnd()
80:
        End If
90:

91:
        Me.RegisterToolStripMenuItem.Visible = False
92:
        Me.PurchaseALicenseToolStripMenuItem.Visible = False
93:
        ' The Register and Purchase items are shown when blnRegistered is False or IsExtendedTrial
        ' is True, and stay hidden otherwise.
        If Not blnRegistered Or IsExtendedTrial Then
94:
95:
            Me.RegisterToolStripMenuItem.Visible = True
96:
            Me.PurchaseALicenseToolStripMenuItem.Visible = True
        End If

1:
        ' The form starts with only the URL frame; tree, grid and field panels stay hidden until a
        ' site or list is loaded.
        Me.pLeft.Visible = False
2:
        Me.pRight.Visible = False
3:
        Me.lblLists.Visible = False
4:
        Me.pFields.Visible = False
8:
        Me.lblProgressMain.Text = "Specify a SharePoint list to configure"
9:
        ' The grid's columns and headers must exist before LoadFields fills it.
        Call subSetupGrid()
11:
        Me.sb.Items("Site").Image = Me.ilTree.Images("site")
12:
        Me.sb.Items("List").Image = Me.ilTree.Images("listActive")
14:
        Me.pb.Visible = False
15:
        Call Me.subResizeProgressMain()
180:
        ' Fills the URL dropdown with the saved history before the first layout pass.
        LoadURLsFromRegistry()
190:
        Call subFormResize()
260:
        Exit Sub
L0:
270:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.Load")
    End Sub
    ''' <summary>
    ''' Adds each saved URL, lowercased, to txtURL's dropdown in stored order, which
    ''' saveURLsToRegistry keeps newest first. The value is one string of CR LF-separated lines
    ''' under HKEY_CURRENT_USER; an empty or missing value adds nothing, and blank lines are
    ''' skipped.
    ''' </summary>
    Private Sub LoadURLsFromRegistry()
10:     On Error GoTo L0

        Dim strModule As String = "Software\PeldeNor\OSS"
        Dim strKey As String = "URLsList"
        Dim strRegistry As String
        Dim arrSplit, strValue As Object
        Dim strDefault As String = ""
20:     strRegistry = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, strModule, strKey, strDefault)

30:     If strRegistry <> "" Then
40:         arrSplit = Split(strRegistry, vbCrLf)
50:         For Each strValue In arrSplit
60:             If strValue <> "" Then
70:                 txtURL.Items.Add(LCase(strValue))
80:             End If
90:         Next
100:    End If
110:    Exit Sub
L0:
120:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.LoadURLsFromRegistry")
    End Sub

    ''' <summary>
    ''' Records strURL at the front of the URL history unless it is already there. The comparison
    ''' ignores case, so a URL already present is neither duplicated nor moved forward. Example:
    ''' stored "a", "b", "c" plus new "D" are written back as "d", "a", "b", "c" joined by CR LF.
    ''' </summary>
    Private Sub saveURLsToRegistry(ByVal strURL As String)
10:     On Error GoTo L0
20:     Dim strModule As String = "Software\PeldeNor\OSS"
        Dim strKey As String = "URLsList"
        Dim strRegistry As String
        Dim bNew As Boolean
        Dim iCount As Integer
        Dim arrSplit, strValue As Object

        Dim strDefault As String = ""
30:     strRegistry = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, strModule, strKey, strDefault)
40:     bNew = True
50:     arrSplit = Split(strRegistry, vbCrLf)

        'validate if already exist
60:     If strRegistry <> "" Then
70:         For Each strValue In arrSplit
80:             If strValue <> "" Then
90:                 If LCase(strValue) = LCase(strURL) Then
100:                    bNew = False
110:                    Exit For
120:                End If
130:            End If
140:        Next
150:    End If

160:    If bNew Then
        ' iCount counts the earlier URLs kept: the newest 19, so the list holds 20 at most.
170:        iCount = 0
180:        strRegistry = ""

190:        For Each strValue In arrSplit
200:            If strValue <> "" Then
210:                If iCount < 19 Then
                        ' Once 19 earlier entries are kept, the rest of the loop still runs but
                        ' adds nothing.
                        iCount = iCount + 1
220:                    If strRegistry = "" Then
230:                        strRegistry = LCase(strValue)
240:                    Else
250:                        strRegistry = strRegistry & vbCrLf & LCase(strValue)
260:                    End If
270:                End If
280:            End If
290:        Next

300:        If strRegistry = "" Then
310:            strRegistry = LCase(strURL)
320:        Else
330:            strRegistry = LCase(strURL) & vbCrLf & strRegistry
340:        End If
350:        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "URLsList", strRegistry)
360:    End If
370:    Exit Sub
L0:
380:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.saveURLsToRegistry")
    End Sub

    ''' <summary>
    ''' Lays out the form. It enforces a minimum size of 755 by 480 and stretches frameURL. pLeft's
    ''' height is what remains after its Top and sb's height are subtracted. pRight goes beside
    ''' pLeft when the tree shows, or across the full width when it does not. Runs on every Resize
    ''' and after panels change visibility, because the layout depends on pLeft.Visible. All errors
    ''' are ignored and cleared, and nothing is laid out while minimized.
    ''' </summary>
    Private Sub subFormResize()
        On Error Resume Next
        If Me.WindowState <> FormWindowState.Minimized Then
30:
            ' Setting Width or Height here raises Resize again, which re-enters this method with
            ' the enlarged size.
            If Me.Width < 755 Then
                Me.Width = 755
            End If
40:
            If Me.Height < 480 Then
                Me.Height = 480
            End If
50:
            ' frameURL keeps equal margins: its Left offset is subtracted on both sides.
            frameURL.Width = Me.Width - (Me.frameURL.Left * 2)
70:
            pLeft.Height = Me.Height - pLeft.Top - Me.sb.Height - 40
60:
            ' lblLists follows pLeft's visibility, so the tree's caption only shows with the tree.
            If pLeft.Visible Then
                lblLists.Visible = True
                pRight.Left = pLeft.Left + pLeft.Width + 3
                pRight.Top = frameURL.Top + frameURL.Height + 3
                pRight.Width = Me.Width - pLeft.Left - pLeft.Width - 22
                pRight.Height = Me.Height - (frameURL.Top + frameURL.Height + 6) - Me.sb.Height - 37
110:
            Else
                lblLists.Visible = False
130:
                pRight.Left = 3
                pRight.Top = frameURL.Top + frameURL.Height + 3
                pRight.Width = Me.Width - 22
                pRight.Height = Me.Height - (frameURL.Top + frameURL.Height + 6) - Me.sb.Height - 37
140:
            End If

            ' chkAll stays right-aligned, 10 units in from pRight's right edge.
            Me.chkAll.Left = pRight.Width - Me.chkAll.Width - 10
            Me.fps.Width = pRight.Width
            ' The grid fills pRight below its own Top offset.
            Me.fps.Height = pRight.Height - Me.fps.Top

            Call Me.subResizeProgressMain()

            ' Site and List each take a third of sb's width.
            sb.Items("Site").Width = sb.Width / 3
            sb.Items("List").Width = sb.Width / 3

        End If

        Err.Clear()
    End Sub

    ''' <summary>
    ''' Lays out the two overlay panels. pWait covers the area below frameURL, with pWaitProgress
    ''' centred at its top and imgWait centred in the height that remains. pFields lies over the
    ''' grid area, beside pLeft when the tree shows, with pFieldsProgress and imgField arranged the
    ''' same way. Also resets the grid's column widths. Errors are ignored.
    ''' </summary>
    Public Sub subResizeProgressMain()
10:     On Error Resume Next
20:     With Me.pWait
30:         .Left = 3
40:         .Top = frameURL.Top + frameURL.Height + 3
50:         .Width = Me.Width - 12
60:         .Height = Me.Height - (frameURL.Top + frameURL.Height + 6) - Me.sb.Height - 12
70:     End With
        With Me.pWaitProgress
80:         .Left = (Me.pWait.Width - Me.pWaitProgress.Width) / 2
90:         .Top = 0
100:    End With
        ' Example: with pWait 400 high, pWaitProgress 40 and imgWait 100, imgWait's Top is 40 +
        ' (400 - 40 - 100) / 2 = 170, centring it under the progress strip.
        With Me.imgWait
110:        .Left = (Me.pWait.Width - Me.imgWait.Width) / 2
120:        .Top = Me.pWaitProgress.Height + ((Me.pWait.Height - Me.pWaitProgress.Height - Me.imgWait.Height) / 2)
130:    End With
140:    If pLeft.Visible Then

150:        With Me.pFields
160:            .Left = Me.pLeft.Left + Me.pLeft.Width
170:            .Top = Me.pLeft.Top
180:            .Width = Me.Width - Me.pLeft.Width - 6
190:            .Height = Me.pLeft.Height
200:        End With
210:    Else
220:        With Me.pFields
230:            .Left = 3
240:            .Top = Me.pLeft.Top
250:            .Width = Me.Width - 6
260:            .Height = Me.pLeft.Height
270:        End With
280:    End If

        With Me.pFieldsProgress
            ' Left is centred with pFieldsProgress's width from before the next line stretches it
            ' to pFields' width.
            .Left = (Me.pFields.Width - Me.pFieldsProgress.Width) / 2
290:        .Top = 0
            .Width = Me.pFields.Width
300:    End With
        With Me.imgField
310:        .Left = (Me.pFields.Width - Me.imgField.Width) / 2
320:        .Top = Me.pFieldsProgress.Height + ((Me.pFields.Height - Me.pFieldsProgress.Height - Me.imgField.Height) / 2)
        End With

330:    With Me.fps
            ' Widths are fractions of the grid width, scaled by the screen's bits per pixel. At
            ' width 800 and 32 bits, columns 1 and 2 get 3200, column 4 about 2133 and column 5
            ' 2560. subSetupGrid uses the same formulas, so change both together.
            .ColWidth(1) = Me.fps.Width / 8 * Screen.PrimaryScreen.BitsPerPixel
            .ColWidth(2) = (Me.fps.Width / 8) * Screen.PrimaryScreen.BitsPerPixel
            .ColWidth(4) = (Me.fps.Width / 12) * Screen.PrimaryScreen.BitsPerPixel
            .ColWidth(5) = (Me.fps.Width / 10) * Screen.PrimaryScreen.BitsPerPixel
        End With

        Err.Clear()

    End Sub

    ''' <summary>
    ''' Every resize goes through subFormResize, which also calls subResizeProgressMain.
    ''' </summary>
    Private Sub fMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call subFormResize()
    End Sub

#Region "Setup grid"
    ''' <summary>
    ''' Sets Tahoma, six columns and header row 0. The columns are caption, data type, internal
    ''' name, include flag (cell type 10, centred), measure (cell type 8, whose item list LoadFields
    ''' sets per row) and formula. Called at form load and from LoadSPList before LoadFields fills
    ''' rows.
    ''' </summary>
    Private Sub subSetupGrid()
10:     On Error GoTo L0
20:     With Me.fps
30:         .FontName = "Tahoma"
40:         .UnitType = 2
50:         .MaxCols = 6
60:         .SetText(1, 0, "Field Name")
70:         .Col = 1
80:         .SetText(2, 0, "Data Type")
90:         .SetText(3, 0, "SharePoint Name")
100:        .SetText(4, 0, "Include in Statistics")
110:        .Col = 4
120:        .CellType = 10
130:        .TypeCheckCenter = True
140:        .SetText(5, 0, "Measure")
150:        .Col = 5
160:        .CellType = 8
170:        .TypeHAlign = 2
180:        .ButtonDrawMode = SS_BDM_CURRENT_ROW
190:        .UserColAction = 1
            .ScrollBarExtMode = True

200:        .SetText(6, 0, "Formula")
            ' Same width formulas as subResizeProgressMain; keep both in step.
            .ColWidth(1) = Me.fps.Width / 8 * Screen.PrimaryScreen.BitsPerPixel
            .ColWidth(2) = (Me.fps.Width / 8) * Screen.PrimaryScreen.BitsPerPixel
            .ColWidth(4) = (Me.fps.Width / 12) * Screen.PrimaryScreen.BitsPerPixel
            .ColWidth(5) = (Me.fps.Width / 10) * Screen.PrimaryScreen.BitsPerPixel

250:    End With
260:    Exit Sub
L0:
270:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.subSetupGrid")
    End Sub

    ''' <summary>
    ''' Fetches the fields of strListGUID and keeps a field only if it is not hidden or sealed and
    ''' has a caption. It also drops fields named ContentType, captioned Version, or of type
    ''' Computed or Calculated; for a repeated internal name the first is kept. Returns True when
    ''' GetListFields returned any field, even if none survive, in which case the grid is not
    ''' filled. An error, such as GetListFields returning Nothing, goes to the handler and the
    ''' function returns False. blnWSDL goes straight to GetListFields.
    ''' </summary>
    Private Function LoadSPList(Optional ByVal blnWSDL As Boolean = True) As Boolean
        Dim dicFields As Dictionary(Of String, System.Xml.XmlNode)
        Dim field As cSharePointField
        Dim fieldNode As System.Xml.XmlNode = Nothing
10:     On Error GoTo L0
20:     Call subSetupGrid()
        ' pRight with the grid is shown while pFields and pWait are hidden, so the grid area is
        ' visible during the load.
        Me.pRight.Visible = True
        Me.pFields.Visible = False
        Me.pWait.Visible = False
30:     Me.tbFPS.Visible = True
        ' Lists reached from a typed URL have no GUID, so their name serves as the identifier.
        If strListGUID = "" Then
            strListGUID = strListName
        End If
40:     Me.chkAll.Checked = False

50:     dicFields = objSharePoint.GetListFields(strListGUID, blnWSDL)
60:     If dicFields.Count > 0 Then
70:         Me.sb.Items("List").Text = strListName
80:         Me.sb.Items("Site").Text = LCase(objSharePoint.ServerPath)
90:         LoadSPList = True
100:        Me.lblFPS.Text = "Select fields from '" & strListName & "' to be included into the statistics"

110:        objListFields = New cSharePointFields

120:        For Each fieldNode In dicFields.Values
130:            field = New cSharePointField
140:            field.FromXML(fieldNode)
150:            If Not field.Hidden And Not field.Sealed Then
160:                If field.Caption <> "" Then
170:                    If Not field.Name = "ContentType" And Not field.Caption = "Version" And Not field.FieldType = "Computed" And Not field.FieldType = "Calculated" Then
180:                        If Not objListFields.dicList.ContainsKey(field.Name) Then
190:                            objListFields.dicList.Add(field.Name, field)
200:                        End If
210:                    End If
220:                End If
230:            End If
240:        Next
250:        If objListFields.dicList.Count > 0 Then
                ' Resetting the grid and hiding it while LoadFields fills rows spares a repaint
                ' per row.
                Call subSetupGrid()
                Me.fps.Visible = False
260:            Call Me.LoadFields(fncClearEndSlash(strSiteURL) & "/" & strListName)
                ' The site/list key must match the one GetDataToDB builds from strSiteURL and
                ' strListName when writing, or the saved selection is not found.
                Call Me.LoadFields(fncClearEndSlash(strSiteURL) & "/" & strListName)
270:            Me.fps.Visible = True
280:        End If
290:
        Else
300:        LoadSPList = False
310:    End If
320:    dicFields.Clear()
330:    dicFields = Nothing
340:    fieldNode = Nothing
350:    field = Nothing
360:    Exit Function
L0:
370:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "LoadSPList")
    End Function
#End Region

    ''' <summary>
    ''' Fills the grid from objListFields in a fixed order. It shades columns 1 to 3, hides internal
    ''' name and formula, merges the saved selection, writes the field array and sorts by caption.
    ''' It then gives each measure cell the function list for its data type and the saved function,
    ''' colours the rows and locks columns 1 to 3. SetSelectedFields must run before ToArray, since
    ''' it marks fields selected and may add saved custom fields.
    ''' </summary>
    Public Sub LoadFields(ByVal strListURL As String)
10:     On Error GoTo L3
        Dim lRow As Long
20:     With Me.fps
30:         .Row = 1
40:         .Row2 = objListFields.dicList.Count
50:         .Col = 1
60:         .Col2 = 3
70:         .MaxCols = 6
80:         .BlockMode = True
90:         .BackColor = Color.GhostWhite
100:        .BlockMode = False
110:        .Col = 3
120:        .Col2 = 3
130:        .ColHidden = True
140:        .Col = 6
150:        .Col2 = 6
160:        .ColHidden = True
170:    End With
180:    SetSelectedFields(strListURL, objListFields)
        ' The count is appended only when the List text contains no "(", so a reload does not add
        ' it twice; a list name containing "(" never gets it. Example: "Tasks" with 12 fields
        ' becomes "Tasks (12 Fields)".
        If InStr(Me.sb.Items("List").Text, "(") = 0 Then
190:        sb.Items("List").Text = Me.sb.Items("List").Text & " (" & objListFields.dicList.Count & " Fields)"
        End If
200:    If objListFields.dicList.Count > 0 Then
210:        fps.SetArray(1, 1, objListFields.ToArray)
220:        Me.fps.MaxRows = objListFields.dicList.Count
230:    End If
240:    Call Me.SortCol(1)
250:    For lRow = 1 To fps.DataRowCnt
            ' Declared inside the loop, so each row starts from Nothing.
            Dim strFieldData = Nothing
            Dim strMeasure = Nothing
            ' This stays in force to the end of the method: from here on errors are skipped rather
            ' than sent to L3.
            On Error Resume Next
260:        Me.fps.GetText(2, lRow, strFieldData)
            Err.Clear()
270:        Select Case LCase(strFieldData.ToString)
                ' Numeric SharePoint types, compared lowercased, get the list from
                ' LoadMeasureFunctionNamesNumber; every other type, including an empty cell, gets
                ' LoadMeasureFunctionNamesOthers.
                Case "counter", "integer", "maxitems", "modstat", "number", "currency"
280:                Me.fps.Col = 5
290:                Me.fps.Row = lRow
300:                Me.fps.TypeComboBoxList = LoadMeasureFunctionNamesNumber()
310:
                Case Else
320:                Me.fps.Col = 5
330:                Me.fps.Row = lRow
340:                Me.fps.TypeComboBoxList = LoadMeasureFunctionNamesOthers
350:        End Select

            ' Reset before the internal name is read from column 3 for the saved-function lookup.
            strFieldData = Nothing
            strMeasure = Nothing

360:        Me.fps.GetText(3, lRow, strFieldData)
370:        strMeasure = GetMeasureField(strFieldData.ToString)
380:        Me.fps.SetText(5, lRow, strMeasure)
390:    Next
400:    Call Me.EnableBlockMode(Me.fps.MaxRows)
410:    Me.fps.BackColorStyle = 3
420:    Call Me.LockCells(1, 3, 1, fps.MaxRows, True)
430:    Exit Sub
L3:
440:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.LoadFields")
    End Sub
    ''' <summary>
    ''' Returns the functionName held in objListFields for an internal name, which SetSelectedFields
    ''' copied from the saved selection; a name not in the dictionary returns Nothing.
    ''' </summary>
    Function GetMeasureField(ByVal strFieldName As String)
10:     On Error GoTo L0
20:     If objListFields.dicList.ContainsKey(strFieldName) Then
30:         Dim tempfield As cSharePointField = objListFields.dicList.Item(strFieldName)
40:         Return tempfield.functionName
50:     End If
60:     Exit Function
L0:
70:     Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.GetMeasureField")
    End Function
#Region "Lock and Enable Block Mode"
    ''' <summary>
    ''' BlockMode makes the Lock write apply to the whole rectangle from Col/Row to col2/row2; it is
    ''' switched off again before returning.
    ''' </summary>
    Public Sub LockCells(ByVal Col As Long, ByVal col2 As Long, ByVal Row As Long, ByVal row2 As Long, ByVal celllock As Boolean)
10:     On Error GoTo L0
20:     fps.Col = Col
30:     fps.Col2 = col2
40:     fps.Row = Row
50:     fps.Row2 = row2
60:     fps.BlockMode = True
70:     fps.Lock = celllock
80:     fps.BlockMode = False
90:     Exit Sub
L0:
100:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmFields.LockCells")
    End Sub

    ''' <summary>
    ''' Repaints columns 1 to 3 of rows 1 to intMaxRow GhostWhite, then colours each data row
    ''' through SetRowBackGround. The colour depends on the row's include flag in column 4 and
    ''' whether column 6 holds a formula. Example: a row added by the dimension dialog has "True" in
    ''' column 4 and a formula, so it turns Green; an unselected plain field turns Gold.
    ''' </summary>
    Public Sub EnableBlockMode(ByVal intMaxRow As Long)
10:     On Error GoTo L0
        Dim blnSelected As Boolean
        Dim blnNewField As Boolean
        Dim lRow As Long
20:     With fps
30:         .Row = 1
40:         .Row2 = intMaxRow
50:         .Col = 1
60:         .Col2 = 3
70:         .MaxCols = 6
80:         .BlockMode = True
90:         .BackColor = Color.GhostWhite
100:        .BlockMode = False
110:    End With
        'Check for already existing indicator configurations and highlight them
120:    If Me.fps.DataRowCnt > 0 Then
130:        For lRow = 1 To Me.fps.DataRowCnt
                ' Errors are skipped for the rest of the method, so one unreadable cell does not
                ' stop the other rows from being coloured.
                On Error Resume Next
                Dim objChecked = Nothing
140:            Me.fps.GetText(4, lRow, objChecked)
                Dim strTemp = Nothing
150:            Me.fps.GetText(6, lRow, strTemp)
160:            blnSelected = objChecked
170:            blnNewField = False
180:            If Trim(strTemp) <> "" Then
190:                blnNewField = True
200:            End If
210:            SetRowBackGround(blnSelected, lRow, blnNewField)
220:        Next
230:    End If
240:    Exit Sub
L0:
250:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmFields.EnableBlockMode")
    End Sub
#End Region

#Region "Highlight"
    ''' <summary>
    ''' Set the color for the rows in the indicator grid
    ''' </summary>
    Public Sub SetRowBackGround(ByVal blnSelected As Boolean, ByVal intRow As Long, Optional ByVal blnNewField As Boolean = False)
10:     On Error Resume Next
20:     With Me.fps
30:         .Col = 1
40:         .Col2 = 3
50:         .Row = intRow
60:         .Row2 = intRow
70:         .BlockMode = True
80:         If blnNewField = False Then
90:             If blnSelected = True Then
100:                .BackColor = Color.Goldenrod
110:
                Else
120:                .BackColor = Color.Gold
130:            End If
140:
            Else
150:            If blnSelected = True Then
160:                .BackColor = Color.Green
170:
                Else
180:                .BackColor = Color.GreenYellow
190:            End If
200:        End If
210:        .BlockMode = False
220:    End With
    End Sub
#End Region

    ''' <summary>
    ''' Merges the selection saved under strListURL into objAllFields, the same object LoadFields
    ''' passes in. A saved field still in the list is marked selected and gets its saved
    ''' functionName. A saved field no longer in the list is added, keyed by caption and selected,
    ''' only if it has a Formula, which is how composite and calculated rows come back; other saved
    ''' fields are dropped. Nothing changes when either side is empty.
    ''' </summary>
    Private Sub SetSelectedFields(ByVal strListURL As String, ByRef objAllFields As cSharePointFields)
10:     On Error GoTo L0
20:     Dim strSaved As String = ReadFieldsFromRegistry(strListURL)
30:     Dim objSavedFields As New cSharePointFields
40:     objSavedFields.FromString(strSaved)
50:     If objSavedFields.dicList.Count > 0 Then
60:         If objAllFields.dicList.Count > 0 Then
70:             For Each fStored As cSharePointField In objSavedFields.dicList.Values
80:                 Dim objSFO As cSharePointField
90:                 If fStored.Name <> "" Then
100:                    If objAllFields.dicList.ContainsKey(fStored.Name) Then
110:                        objSFO = objAllFields.dicList.Item(fStored.Name)
120:                        objSFO.IsSelected = True
130:                        objSFO.functionName = fStored.functionName
140:
                        Else
150:                        If fStored.Formula <> "" Then
160:                            fStored.IsSelected = True
170:                            objAllFields.dicList.Add(fStored.Caption, fStored)
180:                        End If
190:                    End If
200:                End If
210:            Next
220:        End If
230:    End If
240:    objSavedFields.dicList.Clear()
250:    objSavedFields = Nothing
260:    Exit Sub
L0:
270:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.SetSelectedFields")
    End Sub

    ''' <summary>
    ''' True shows pFields with the loading text after DoEvents lets pending paints run; False puts
    ''' back the prompt text and hides it. tvSites_NodeMouseClick calls it around LoadSPList.
    ''' </summary>
    Public Sub subIdleProgressBar(ByVal blnState As Boolean)
        If blnState Then
            System.Windows.Forms.Application.DoEvents()
            pFieldsProgress.Text = "Retrieving the fields for this selected list. Please wait..."
            pFields.Visible = True
        Else
            pFieldsProgress.Text = "Select a list from the tree to show the fields"
            pFields.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Sorts rows 1 to DataRowCnt across all columns by the given column. Afterwards row order no
    ''' longer follows objListFields, which is why lookups go through the internal name in column 3.
    ''' </summary>
    Public Sub SortCol(ByVal Col As Long)
10:     On Error GoTo L0
20:     Me.fps.Sort(1, 1, Me.fps.MaxCols, Me.fps.DataRowCnt, 0, Col, 1)
30:     Exit Sub
L0:
40:     Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmFields.SortCol")
    End Sub

#Region "Save, Export, LoadddFields"
    ''' <summary>
    ''' A node without children is taken as a list. Its Text and Tag become strListName and
    ''' strListGUID, and its parent's Tag becomes strSiteURL. All three are set before LoadSPList,
    ''' which needs them for the field lookup and the registry key. tbFPS is hidden during the load
    ''' and shown and refreshed afterwards.
    ''' </summary>
    Private Sub tvSites_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvSites.NodeMouseClick
10:     On Error GoTo L0
        If Not e.Node Is Nothing Then
20:         If e.Node.Nodes.Count = 0 Then
                tbFPS.Visible = False

50:             Call subResizeProgressMain()
60:             Call subIdleProgressBar(True)

70:             System.Windows.Forms.Application.DoEvents()

                strSiteURL = e.Node.Parent.Tag
                strListName = e.Node.Text
                strListGUID = e.Node.Tag
80:             Call LoadSPList(True)

110:            Call subIdleProgressBar(False)
                Me.tbFPS.Visible = True
                Me.tbFPS.Refresh()
120:        End If
        End If
130:    Exit Sub
L0:
140:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.tvSites_NodeClick")
    End Sub
    ''' <summary>
    ''' Writes 1 or 0 into column 4 of every data row in one block. Row colours are not touched
    ''' here; they change through fps_ButtonClicked or EnableBlockMode. When LoadSPList unticks a
    ''' ticked chkAll, this handler also runs and clears column 4 of the grid about to be replaced.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
10:     On Error GoTo L0
20:     If Me.chkAll.Checked Then
30:         With fps
40:             .Row = 1
50:             .Row2 = Me.fps.DataRowCnt
60:             .Col = 4
70:             .Col2 = 4
80:             .BlockMode = True
90:             .Text = 1
100:            .BlockMode = False
110:        End With
120:
        Else
130:        With fps
140:            .Row = 1
150:            .Row2 = Me.fps.DataRowCnt
160:            .Col = 4
170:            .Col2 = 4
180:            .BlockMode = True
190:            .Text = 0
200:            .BlockMode = False
210:        End With
220:    End If
230:    Exit Sub
L0:
240:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.chkAll_Click")
    End Sub

    ''' <summary>
    ''' Shared by Export and Run Statistics. It reads the whole grid into an array and lets
    ''' FromArray build the chosen field set against objListFields, stopping with a warning when
    ''' that set is empty. It then picks the .mdb path, saves the selection and a favourite, and
    ''' fetches the items with only the plain fields requested. Each row becomes a cData keyed by
    ''' position, and the rows go to subFillDataToDB. blnStatisticsMode True uses an automatic path;
    ''' False asks through a save dialog, and cancelling ends the run.
    ''' </summary>
    Private Sub GetDataToDB(Optional ByVal blnStatisticsMode As Boolean = True)
10:     On Error GoTo L3
        ' Collects one FieldRef per field without a Formula, with "*" replaced by a double quote
        ' just before the request. Example: field Title gives <FieldRef Name="Title"></FieldRef>.
        Dim strItems = ""
20:     If blnProcessing Then Exit Sub
        ' tbFPS is hidden for the run and shown again at L2.
        Me.tbFPS.Visible = False
30:     blnProcessing = True
        Dim lRow As Long
        Dim lCol As Long
        Dim lItem As Long
        Dim blnStatus As Boolean
50:     Dim tmpFields As cSharePointFields = New cSharePointFields
        ' Sized (DataRowCnt, 5), which is DataRowCnt + 1 rows by 6 columns because VB array bounds
        ' are inclusive. Rows fill from index 0, so the last row stays empty. Example: 3 data rows
        ' give a 4 by 6 array.
        Dim tmpAll As Object = Nothing
60:     If fps.DataRowCnt > 0 Then
70:         tmpAll = New Object(fps.DataRowCnt, 5) {}
80:
        Else
90:         tmpAll = New Object(0, 5) {}
100:    End If
        ' The cell at column c, row r lands in tmpAll(r - 1, c - 1); only the first DataColCnt
        ' columns are read.
        For lCol = 1 To Me.fps.DataColCnt
            For lRow = 1 To Me.fps.DataRowCnt
                blnStatus = Me.fps.GetText(lCol, lRow, tmpAll(lRow - 1, lCol - 1))
            Next
        Next

110:
120:    tmpFields.FromArray(tmpAll, objListFields)

160:    If tmpFields.dicList.Count > 0 Then
170:        For Each SPField As cSharePointField In tmpFields.dicList.Values
190:            If SPField.Formula = "" Then
200:                strItems = strItems & "<FieldRef Name=*" & SPField.Name & "*></FieldRef>"
210:            End If
220:        Next
230:
        Else
240:        Me.lblWarning.Text = "You need to include a few fields to continue!"
            ' An empty field set leaves the warning showing and goes to L2 without touching the
            ' registry.
            lblWarning.Visible = True
            GoTo L2
        End If

290:    If blnStatisticsMode Then
300:        strFullAccessFilePath = GetFriendlyMDBPath(Me.strListName)
310:
        Else
320:        strFullAccessFilePath = SaveFileToDisk("Access database (*.mdb)|*.mdb")
330:        If strFullAccessFilePath <> "" And InStr(LCase(strFullAccessFilePath), ".mdb") = 0 Then
340:            strFullAccessFilePath = strFullAccessFilePath & ".mdb"
350:        End If
360:    End If

370:    If strFullAccessFilePath = "" Then
            ' A cancelled save dialog makes SaveFileToDisk return Nothing, which equals "" in this
            ' comparison, so the run ends here.
            GoTo L2
        End If

390:    strItems = Replace(strItems, "*", """")

        ' Covers a run with no connection created yet; the result of ConnectLists is not checked.
        If objSharePoint Is Nothing Then
            objSharePoint = New cSharePointConnection
            objSharePoint.ConnectLists(False)
        End If

410:    If Not objSharePoint Is Nothing Then

420:        Me.pWait.Visible = True
430:        Me.pb.Visible = True
440:        Me.lblProgressMain.Text = "Please wait... retrieving items from the list"

450:        Me.pb.Maximum = 10
460:        Me.pb.Value = 5
470:        My.Application.DoEvents()

480:        strFullRegistryPath = fncClearEndSlash(strSiteURL) & "/" & Me.strListName
490:        WriteFieldsToRegistry(strFullRegistryPath, tmpFields.ToStringRecord)

500:        Call saveListToFavorites(strSiteURL, strListName, strListGUID)

510:        Dim xmlListItems As System.Xml.XmlNode = objSharePoint.GetListItems(strListName, strItems)
            ' By here the selection is already written to the registry and the list to favourites,
            ' so both persist even if fetching or filling fails.
            Dim dicRS As Dictionary(Of String, cData)
            Dim data As cData

            ' The keys are String but are given lItem, so each key is its decimal text, for
            ' example "3" for the third node.
            dicRS = New Dictionary(Of String, cData)
540:        lItem = 0
550:        Me.pb.Maximum = xmlListItems.ChildNodes(1).ChildNodes.Count
            ' Items are read from the second child of the returned node; each child with
            ' attributes is one row, turned into cData against tmpFields.
            Dim Row As System.Xml.XmlNode
560:        For Each Row In xmlListItems.ChildNodes(1).ChildNodes
                ' lItem counts every child, including those without attributes, so keys can skip
                ' numbers. It is also appended to the error message so the failing item can be
                ' found.
                lItem = lItem + 1
590:            On Error Resume Next
600:            Me.pb.Value = lItem
610:            Err.Clear()
570:            If Not Row.Attributes Is Nothing Then
620:                On Error GoTo L3
630:                data = New cData
640:                data.FromXMLAttributes(Row.Attributes, tmpFields)
650:                If Not dicRS.ContainsKey(lItem) Then
660:                    dicRS.Add(lItem, data)
670:                End If
680:            End If
690:        Next
730:        Row = Nothing

700:        Call subFillDataToDB(dicRS, tmpFields, Me.pb, lblProgressMain, blnStatisticsMode)
            ' subFillDataToDB gets pb and lblProgressMain to report its own progress.
            dicRS.Clear()
710:    End If
' Also reached by the early exits for an empty selection and a cancelled save dialog, and after
' a handled error.
L2:
720:    tmpFields = Nothing
770:    Me.pWait.Visible = False
780:    Me.lblProgressMain.Text = ""
790:    blnProcessing = False
        ' The toolbar returns even after an empty selection or a cancelled dialog.
        Me.tbFPS.Visible = True
        Me.tbFPS.Refresh()
800:    Exit Sub
' Resume L2 clears the error and runs the tidy-up, so blnProcessing is reset and the wait panel
' hidden; without it a later click would return at the guard.
L3:
810:    Call subGlobalErrorHandler(Err.Description & vbCrLf & lItem, Err.Number, Erl, "fMain.GetDataToDB")
        Resume L2
    End Sub

#End Region

    ''' <summary>
    ''' Adds a "site;list;GUID" line to the front of the Favorites value unless that site and list
    ''' are already stored; both are compared ignoring case. Existing lines are rewritten with their
    ''' URL lowercased and name and GUID kept as stored. Unlike the URL history, the number of lines
    ''' is not capped.
    ''' </summary>
    Private Sub saveListToFavorites(ByVal strURL As String, ByVal strListName As String, ByVal strGUID As String)
10:     On Error GoTo L1
20:     Dim strModule As String = "Software\PeldeNor\OSS"
        Dim strKey As String = "Favorites"
        Dim strRegistry As String
        Dim bNew As Boolean
        Dim arrItems As Object
        Dim arrSplit, strValue As Object

        Dim strDefault As String = ""
30:     strRegistry = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, strModule, strKey, strDefault)
40:     bNew = True
50:     arrSplit = Split(strRegistry, vbCrLf)

        'validate if already exist
60:     If strRegistry <> "" Then
70:         For Each strValue In arrSplit
80:             If strValue <> "" Then
90:                 arrItems = Split(strValue, ";")
100:                If LCase(arrItems(0)) = LCase(strURL) And LCase(arrItems(1)) = LCase(strListName) Then
110:                    bNew = False
120:                    Exit For
130:                End If
140:            End If
150:        Next
160:    End If
        ' From here errors are skipped: while rebuilding, a stored line lacking three ";" parts
        ' fails its assignment and is left out rather than aborting the save.
        On Error Resume Next
170:    If bNew Then
180:        strRegistry = ""
190:        For Each strValue In arrSplit
200:            If strValue <> "" Then
210:                arrItems = Split(strValue, ";")
220:                If strRegistry = "" Then
240:                    strRegistry = LCase(arrItems(0)) & ";" & arrItems(1) & ";" & arrItems(2)
250:                Else
260:                    strRegistry = strRegistry & vbCrLf & LCase(arrItems(0)) & ";" & arrItems(1) & ";" & arrItems(2)
270:                End If
280:            End If
290:        Next

300:        If strRegistry = "" Then
310:            strRegistry = LCase(strURL) & ";" & strListName & ";" & strListGUID
320:        Else
330:            strRegistry = LCase(strURL) & ";" & strListName & ";" & strListGUID & vbCrLf & strRegistry
340:        End If
350:        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "Favorites", strRegistry)
360:    End If
370:    Err.Clear()
380:    Exit Sub
L1:
390:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.saveURLsToRegistry")
    End Sub

    ''' <summary>
    ''' Clearing FileName before showing the dialog makes a cancel come back as an empty name, and
    ''' the function then returns Nothing. The dialog result itself is not checked.
    ''' </summary>
    Function SaveFileToDisk(ByVal strFilter As String) As String
        On Error GoTo L0
1310:   dialogSave.FileName = ""
1320:   dialogSave.Filter = strFilter
1340:   dialogSave.ShowDialog()

1350:   If Len(dialogSave.FileName) Then
1360:       Return dialogSave.FileName
1370:   End If
        Exit Function
L0:
1400:   Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileOI.SaveFileToDisk")
    End Function

    ''' <summary>
    ''' Returns the folder for generated databases under My Documents, creating it when missing; the
    ''' returned path ends with a backslash.
    ''' </summary>
    Function getLocalDB() As String
        Dim strLocalDBPath As String = ""
        On Error GoTo L0

300:    strLocalDBPath = fncClearEndSlash(My.Computer.FileSystem.SpecialDirectories.MyDocuments) & "\" & "OLAP Statistics and Reporting for SharePoint" & "\"
310:    If Not My.Computer.FileSystem.DirectoryExists(strLocalDBPath) Then
320:        My.Computer.FileSystem.CreateDirectory(strLocalDBPath)
330:    End If
340:    Return strLocalDBPath
L0:
350:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mGlobal.getLocalDB")
    End Function
    ''' <summary>
    ''' Builds the path "&lt;local folder&gt;\&lt;list&gt;.mdb" and deletes any existing file of
    ''' that name so the run starts from a new file. If the delete fails, a suffix from
    ''' GetRandom(1000, 9999) is added, giving a name such as Tasks_4821.mdb.
    ''' </summary>
    Private Function GetFriendlyMDBPath(ByVal strList As String) As String
10:     On Error GoTo L0
20:     Dim strDBMDB As String = fncClearEndSlash(getLocalDB()) & "\" & strList & ".mdb"
30:     If My.Computer.FileSystem.FileExists(strDBMDB) Then
40:         On Error Resume Next
50:         My.Computer.FileSystem.DeleteFile(strDBMDB)
60:         If Err.Number <> 0 Then
70:             strDBMDB = fncClearEndSlash(getLocalDB()) & "\" & strList & "_" & GetRandom(1000, 9999) & ".mdb"
80:         End If
90:         Err.Clear()
100:    End If
110:    GetFriendlyMDBPath = strDBMDB

120:    Exit Function
L0:
130:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.GetFriendlyMDBPath")
    End Function

    ''' <summary>
    ''' Export asks for the file through the save dialog.
    ''' </summary>
    Private Sub btnExportToDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToDatabase.Click
        Call GetDataToDB(False)
    End Sub

    ''' <summary>
    ''' Run Statistics writes to the automatic path from GetFriendlyMDBPath.
    ''' </summary>
    Private Sub btnRunStatistics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunStatistics.Click
        Call GetDataToDB(True)
    End Sub

    ''' <summary>
    ''' Opens the favourites dialog and loads the chosen site and list directly, without the tree.
    ''' Disposing fFavorites and setting it to Nothing makes the next access create a fresh default
    ''' instance. Unlike in cmdLoadURL_Click, the ConnectWebs result is not checked. A bad site
    ''' shows up as LoadSPList returning False, which brings up the credential warning.
    ''' </summary>
    Private Sub cmdFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFavorites.Click
10:     On Error GoTo L0

20:     fFavorites.ShowDialog()
30:     Me.strSiteURL = fFavorites.strURL
40:     strListName = fFavorites.strListName
        ' All three are read before the dialog is disposed.
        strListGUID = fFavorites.strListGUID
50:     On Error Resume Next
        fFavorites.Dispose()
        fFavorites = Nothing
60:
70:     Err.Clear()
80:     On Error GoTo L0
90:     If Me.strSiteURL <> "" And strListName <> "" Then
            ' A new connection each time. The tree is cleared and pLeft is hidden after a
            ' successful load, so only the grid shows.
            objSharePoint = New cSharePointConnection
100:        tvSites.Nodes.Clear()
110:        Me.pWait.Visible = True

120:        Me.pFields.Visible = True
130:        sb.Items("Site").Text = ""
140:        sb.Items("List").Text = ""
150:
160:        objSharePoint.ServerPath = strSiteURL
170:        pb.Maximum = 10
180:        pb.Value = 2
190:        pb.Visible = True
200:        pFields.Visible = False
210:        lblProgressMain.Text = "Please wait... connecting to site!"
220:        If objSharePoint.ServerPath <> "" Then
230:            objSharePoint.ConnectWebs(False)
240:            sb.Items("Site").Text = LCase(objSharePoint.ServerPath)
250:            sb.Items("List").Text = strListName
260:            If LoadSPList(False) Then
                    ' strSiteURL takes the connection's ServerPath, which GetDataToDB later uses
                    ' for the registry key and the favourite.
                    Me.strSiteURL = objSharePoint.ServerPath
290:                Me.pLeft.Visible = False
300:                Call subFormResize()
310:                lblProgressMain.Text = ""
320:                pWait.Visible = False
330:                pb.Visible = False
                    tbFPS.Visible = True
340:
                Else
350:                pWait.Visible = True
360:                pb.Visible = False
390:                lblWarning.Text = "Invalid site or credential! Please try again!"
400:                lblProgressMain.Text = "Please enter a valid SharePoint site and credential!"
370:            End If
440:
            Else
450:            pWait.Visible = True
460:            pb.Visible = False
470:        End If
480:    End If
490:    Exit Sub
L0:
500:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.cmdFavorites_Click")
    End Sub

    ''' <summary>
    ''' Scans column 1 for an exact, case-sensitive caption and returns that row's internal name
    ''' from column 3. The first match wins, and no match returns Nothing.
    ''' </summary>
    Function GetSharepointFieldNameFromCaption(ByVal strSPField As String) As String
10:     On Error GoTo L0
20:     If Me.fps.DataRowCnt > 0 Then
30:         For lRow As Long = 1 To Me.fps.DataRowCnt
                Dim tempCaption = Nothing
40:             Me.fps.GetText(1, lRow, tempCaption)
50:             If CStr(tempCaption) = strSPField Then
                    Dim tempName = Nothing
60:                 Me.fps.GetText(3, lRow, tempName)
70:                 GetSharepointFieldNameFromCaption = CStr(tempName)
80:                 Exit For
90:             End If
100:        Next
110:    End If
120:    Exit Function
L0:
130:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Main.GetSharepointFieldNameFromCaption")
    End Function
    ''' <summary>
    ''' Reverse of the previous lookup. fps_DblClick uses it to turn the stored internal names of a
    ''' calculated field back into the captions its combo boxes list.
    ''' </summary>
    Function GetSharepointFieldCaptionFromName(ByVal strSPFieldName As String) As String
10:     On Error GoTo L0
20:     If Me.fps.DataRowCnt > 0 Then
30:         For lRow As Long = 1 To Me.fps.DataRowCnt
                Dim tempName = Nothing
40:             Me.fps.GetText(3, lRow, tempName)
50:             If CStr(tempName) = strSPFieldName Then
                    Dim tempCaption = Nothing
60:                 Me.fps.GetText(1, lRow, tempCaption)
70:                 GetSharepointFieldCaptionFromName = CStr(tempCaption)
80:                 Exit For
90:             End If
100:        Next
110:    End If
120:    Exit Function
L0:
130:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Main.GetSharepointFieldCaptionFromName")
    End Function
    ''' <summary>
    ''' Case-insensitive check of column 1; for example "Total" matches "TOTAL".
    ''' </summary>
    Function CustomFieldAlreadyExist(ByVal strFieldName As String) As Boolean
10:     On Error GoTo L0
20:     If Me.fps.DataRowCnt > 0 Then
30:         For lRow As Long = 1 To Me.fps.DataRowCnt
                Dim tempCaption = Nothing
40:             Me.fps.GetText(1, lRow, tempCaption)
50:             If UCase(CStr(tempCaption)) = UCase(strFieldName) Then
60:                 CustomFieldAlreadyExist = True
70:                 Exit Function
                End If
90:         Next
100:    End If
110:    Exit Function
L0:
120:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmFields.CustomFieldAlreadyExist")
    End Function
#Region "Create Dimensions"
    ''' <summary>
    ''' Opens the dimension dialog with objListFields' text fields. If it returns both a name and a
    ''' field string, a row is appended. The row gets type COMPOSITE_FIELD, the name as internal
    ''' name too, the include flag, a measure cell of type 5 reading None in red, and the field
    ''' string in the hidden formula column. Disposing and clearing fNewDimension gives the next use
    ''' a fresh dialog. Recolouring and relocking then make the new row Green with its first three
    ''' columns read-only.
    ''' </summary>
    Private Sub btnNewHierarchy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewHierarchy.Click
        On Error GoTo L0
100:    fNewDimension.LoadTextFields(objListFields)
110:    fNewDimension.ShowDialog()
120:    Dim strDimensionName As String = fNewDimension.DimensionName
130:    Dim strDimensionFields As String = fNewDimension.DimensionFields
140:    Dim strFormula As String = fNewDimension.Formula

150:    On Error Resume Next
160:    fNewDimension.Dispose()
170:    fNewDimension = Nothing
180:    Err.Clear()
190:    If strDimensionName <> "" And strDimensionFields <> "" Then
200:        Me.fps.MaxRows = Me.fps.MaxRows + 1
210:        Me.fps.Row = Me.fps.DataRowCnt + 1
220:        Me.fps.Col = 1
230:        Me.fps.Text = strDimensionName
240:        Me.fps.Col = 2
250:        Me.fps.Text = COMPOSITE_FIELD
260:        Me.fps.Col = 3
270:        Me.fps.Text = strDimensionName

280:        Me.fps.Col = 4
290:        Me.fps.Text = "True"
300:        Me.fps.Col = 5
310:        Me.fps.CellType = 5
320:        Me.fps.TypeHAlign = 2
330:        Me.fps.TypeTextShadow = True
340:        Me.fps.BackColor = Color.Red
350:        Me.fps.Text = "None"

360:        Me.fps.Col = 6
370:        Me.fps.Text = strDimensionFields
380:        Me.EnableBlockMode(Me.fps.MaxRows)
390:        Me.LockCells(1, 3, 1, Me.fps.MaxRows, True)
400:    End If
        Exit Sub
L0:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.btnNewHierarchy_Click")
    End Sub
    ''' <summary>
    ''' Same pattern for calculated fields: the row's type is Number, its measure cell gets the
    ''' numeric function list, and column 6 holds the dialog's CalculatedFormula.
    ''' CalculatedFieldName is cleared before the dialog is shown, so an old value on the form
    ''' cannot pass as a result.
    ''' </summary>
    Private Sub btnNewCalculatedField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCalculatedField.Click
        On Error GoTo L0
430:    fNewCalculatedMember.CalculatedFieldName = ""
440:    fNewCalculatedMember.LoadNumericFields(objListFields)
450:    fNewCalculatedMember.ShowDialog()
460:    Dim strCalculatedFieldName As String = fNewCalculatedMember.CalculatedFieldName
470:    Dim strFormulaFields As String = fNewCalculatedMember.CalculatedFormula
480:    Dim strFormula As String = fNewCalculatedMember.Formula

490:    On Error Resume Next
500:    fNewCalculatedMember.Dispose()
510:    fNewCalculatedMember = Nothing
520:    Err.Clear()
530:    If strCalculatedFieldName <> "" And strFormulaFields <> "" Then
540:        Me.fps.MaxRows = Me.fps.MaxRows + 1
550:        Me.fps.Row = Me.fps.DataRowCnt + 1
560:        Me.fps.Col = 1
570:        Me.fps.Text = strCalculatedFieldName
580:        Me.fps.Col = 2
590:        Me.fps.Text = "Number"
600:        Me.fps.Col = 3
610:        Me.fps.Text = strCalculatedFieldName
620:        Me.fps.Col = 4
630:        Me.fps.Text = "True"
640:        Me.fps.Col = 5
650:        Me.fps.CellType = 8
660:        Me.fps.TypeComboBoxList = LoadMeasureFunctionNamesNumber()
670:        Me.fps.TypeHAlign = 2 'Center
680:        Me.fps.BackColor = Color.White
690:        Me.fps.ForeColor = Color.Black
700:        Me.fps.Col = 6
710:        Me.fps.Text = strFormulaFields
720:        Me.EnableBlockMode(Me.fps.MaxRows)
730:        Me.LockCells(1, 3, 1, Me.fps.MaxRows, True)
740:    End If
        Exit Sub
L0:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.btnNewCalculatedField_Click")
    End Sub


#End Region
    ''' <summary>
    ''' Recolours a row after a grid button click. It reads the include flag from column 4 and
    ''' whether column 6 holds a formula, then calls SetRowBackGround. Unticked plain fields turn
    ''' Gold and ticked ones Goldenrod; unticked custom rows turn GreenYellow and ticked ones Green.
    ''' Nothing happens when the read of column 4 returns False.
    ''' </summary>
    Private Sub fps_ButtonClicked(ByVal sender As System.Object, ByVal e As AxFPUSpreadADO._DSpreadEvents_ButtonClickedEvent) Handles fps.ButtonClicked
10:     On Error GoTo L0

        Dim blnIsNewField As Boolean
        Dim strFormula As Object
        Dim objChecked = Nothing
        strFormula = Nothing
20:     If fps.GetText(4, e.Row, objChecked) Then
30:         fps.GetText(6, e.Row, strFormula)
40:         If Trim(strFormula) <> "" Then
50:             blnIsNewField = True
60:         End If
70:         If CBool(objChecked) = False Then
80:             SetRowBackGround(False, e.Row, blnIsNewField)
90:
            Else
100:            SetRowBackGround(True, e.Row, blnIsNewField)
110:        End If
120:    End If
130:    Exit Sub
L0:
140:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmFields.fps_ButtonClicked")
    End Sub

    ''' <summary>
    ''' A double-click on a custom row reopens its dialog filled from the formula in column 6. If
    ''' the dialog returns a name and a value, that row is rewritten in place. A string containing
    ''' COMPOSITE is checked first, then one containing CALCULATED; any other row, plain fields
    ''' included, is left alone.
    ''' </summary>
    Private Sub fps_DblClick(ByVal sender As System.Object, ByVal e As AxFPUSpreadADO._DSpreadEvents_DblClickEvent) Handles fps.DblClick
10:     On Error GoTo L0
        Dim strValue As String
        Dim strName As String
        Dim strFormula As String
        Dim strFX As String
        Dim strField As String
        Dim objarr As Object
        Dim intPrecedence As Integer
        Dim objDimensionFields, objCalculatedFields, objFormulaParts, objOperators As Object
        ' Composite parsing removes "COMPOSITE(" and every ")", then splits on "|" so the field
        ' list comes first. Example: "COMPOSITE(A,B|x)" becomes "A,B|x", then "A,B", so cboField1
        ' gets A and cboField2 is enabled with B. The reads of indices 2 to 4 fail under Resume
        ' Next, leaving cboField3 to cboField5 as they were.
        Dim strTemp = Nothing
20:     If fps.GetText(6, e.Row, strTemp) Then

30:         If InStr(strTemp, "COMPOSITE") > 0 Then

40:             strFX = Replace(strTemp, "COMPOSITE(", "")
50:             strFX = Replace(strFX, ")", "")
60:             objarr = Split(strFX, "|")
70:             objDimensionFields = Split(objarr(0), ",")
80:
90:             fNewDimension.LoadTextFields(objListFields)
100:            With fNewDimension
110:                .cmdConfirm.Text = "Update"
                    ' Cleared before the caption from column 1 is read into it.
                    strTemp = Nothing
120:                Me.fps.GetText(1, e.Row, strTemp)
130:                .txtDimensionName.Text = strTemp

140:                On Error Resume Next
150:                strField = objDimensionFields(0)
160:                If strField <> "" Then
170:                    .cboField1.SelectedItem = strField
180:                End If
190:                strField = ""
200:                Err.Clear()

210:                On Error Resume Next
220:                strField = objDimensionFields(1)
230:                If strField <> "" Then
                        .cboField2.Enabled = True
240:                    .cboField2.SelectedItem = strField
250:                End If
260:                strField = ""
270:                Err.Clear()

280:                On Error Resume Next
290:                strField = objDimensionFields(2)
300:                If strField <> "" Then
                        .cboField3.Enabled = True
310:                    .cboField3.SelectedItem = strField
320:                End If
330:                strField = ""
340:                Err.Clear()

350:                On Error Resume Next
360:                strField = objDimensionFields(3)
370:                If strField <> "" Then
                        .cboField4.Enabled = True
380:                    .cboField4.SelectedItem = strField
390:                End If
400:                strField = ""
410:                Err.Clear()

420:                On Error Resume Next
430:                strField = objDimensionFields(4)
440:                If strField <> "" Then
                        .cboField5.Enabled = True
450:                    .cboField5.SelectedItem = strField
460:                End If
470:                strField = ""
480:                Err.Clear()

490:                .ShowDialog()
500:            End With
510:            strName = fNewDimension.DimensionName
520:            strValue = fNewDimension.DimensionFields
530:            strFormula = fNewDimension.Formula
540:            On Error Resume Next
550:            fNewDimension.Dispose()
560:            fNewDimension = Nothing
570:            Err.Clear()
580:            If strName <> "" And strValue <> "" Then
590:                Me.fps.Row = e.Row
600:                Me.fps.Col = 1
610:                Me.fps.Text = strName
620:                Me.fps.Col = 2
630:                Me.fps.Text = COMPOSITE_FIELD
640:                Me.fps.Col = 3
650:                Me.fps.Text = strName

660:                Me.fps.Col = 4
670:                Me.fps.Text = "True"
680:                Me.fps.Col = 5
690:                Me.fps.CellType = 5
700:                Me.fps.TypeHAlign = 2
710:                Me.fps.TypeTextShadow = True
720:                Me.fps.BackColor = Color.Red
730:                Me.fps.Text = "None"

740:                Me.fps.Col = 6
750:                Me.fps.Text = strValue
760:            End If
770:
            ElseIf InStr(strTemp, "CALCULATED") > 0 Then
780:            objFormulaParts = Split(strTemp, "|")
790:            objCalculatedFields = Split(objFormulaParts(1), ",")

800:            On Error Resume Next
810:            intPrecedence = objFormulaParts(2)
820:            Err.Clear()
830:            objOperators = Split(objFormulaParts(3), ",")
840:
850:            With fNewCalculatedMember
860:                .cmdAdd.Text = "Update"
                    ' Calculated parsing splits column 6 on "|": part 1 holds internal field
                    ' names, part 2 the precedence and part 3 the operators. Example:
                    ' "CALCULATED|f1,f2|1|+" gives fields f1 and f2, precedence 1 (selecting
                    ' optPrecedence2) and operator +. The field names go through
                    ' GetSharepointFieldCaptionFromName because the combos list captions.
                    strTemp = Nothing
870:                Me.fps.GetText(1, e.Row, strTemp)
880:                .CalculatedFieldName = strTemp
890:                .LoadNumericFields(objListFields)

900:                .txtCaption.Text = strTemp
                    ' A missing or non-numeric precedence part leaves intPrecedence at 0, which
                    ' selects optPrecedence1.
                    If intPrecedence = 0 Then
                        .optPrecedence1.Checked = True
                    Else
                        .optPrecedence2.Checked = True
                    End If
910:
920:                On Error Resume Next
930:                strField = objCalculatedFields(0)
940:                If strField <> "" Then
                        .cboFirst.Enabled = True
950:                    .cboFirst.SelectedItem = GetSharepointFieldCaptionFromName(strField)
960:                End If
970:                strField = ""
980:                Err.Clear()

990:                On Error Resume Next
1000:               strField = objOperators(0)
1010:               If strField <> "" Then
                        .cboOperator1.Enabled = True
1020:                   .cboOperator1.SelectedItem = strField
1030:               End If
1040:               strField = ""
1050:               Err.Clear()

1060:               On Error Resume Next
1070:               strField = objCalculatedFields(1)
1080:               If strField <> "" Then
                        .cboSecond.Enabled = True
1090:                   .cboSecond.SelectedItem = GetSharepointFieldCaptionFromName(strField)
1100:               End If
1110:               strField = ""
1120:               Err.Clear()

1130:               On Error Resume Next
1140:               strField = objOperators(1)
1150:               If strField <> "" Then
                        .cboOperator2.Enabled = True
1160:                   .cboOperator2.SelectedItem = strField
1170:               End If
1180:               strField = ""
1190:               Err.Clear()

1200:               On Error Resume Next
1210:               strField = objCalculatedFields(2)
1220:               If strField <> "" Then
                        ' At most three fields and two operators are restored; further parts are
                        ' ignored.
                        .cboThird.Enabled = True
1230:                   .cboThird.SelectedItem = GetSharepointFieldCaptionFromName(strField)
1240:               End If
1250:               strField = ""
1260:               Err.Clear()

                    ' GetView builds the preview only after every combo is set, so it reflects the
                    ' loaded formula.
                    .txtView.Text = .GetView
                    .ShowDialog()
1270:
1280:           End With
1290:           On Error GoTo L0
1300:           strName = fNewCalculatedMember.CalculatedFieldName
1310:           strValue = fNewCalculatedMember.CalculatedFormula
1320:           strFormula = fNewCalculatedMember.Formula

1330:           On Error Resume Next
1340:           fNewCalculatedMember.Dispose()
1350:           fNewCalculatedMember = Nothing
1360:           Err.Clear()
1370:           If strName <> "" And strValue <> "" Then
1380:               Me.fps.Row = e.Row
1390:               Me.fps.Col = 1
1400:               Me.fps.Text = strName
1410:               Me.fps.Col = 2
1420:               Me.fps.Text = "Number"
1430:               Me.fps.Col = 3
1440:               Me.fps.Text = strName
1450:               Me.fps.Col = 4
1460:               Me.fps.Text = "True"
1470:               Me.fps.Col = 5
1480:               Me.fps.CellType = 8
1490:               Me.fps.TypeComboBoxList = LoadMeasureFunctionNamesNumber()
1500:               Me.fps.TypeHAlign = 2 'Center
1510:               Me.fps.BackColor = Color.White
1520:               Me.fps.ForeColor = Color.Black
1530:               Me.fps.Col = 6
1540:               Me.fps.Text = strValue
1550:           End If
1560:       End If
1570:   End If
1580:   Exit Sub
L0:
1590:   Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fMain.fps_DblClick")
    End Sub


    ''' <summary>
    ''' Opens the manual next to the executable through subExecute; when the file is missing,
    ''' nothing happens.
    ''' </summary>
    Private Sub HelpManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpManualToolStripMenuItem.Click
        Dim strDefaultPDF As String = fncClearEndSlash(Application.StartupPath) & "\OLAPStatisticsSP.pdf"
        If My.Computer.FileSystem.FileExists(strDefaultPDF) Then
            subExecute(strDefaultPDF)
        End If
    End Sub

    Private Sub VideoDemonsrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoDemonsrationToolStripMenuItem.Click
        ' Passes a fixed web address to subExecute.
        subExecute("http://www.vendor.example/OLAPStatisticsSP/videos/")
    End Sub

    Private Sub ContactUsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContactUsToolStripMenuItem.Click
        subExecute("http://www.vendor.example/Contact/")
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        fLicense.ShowDialog()
    End Sub

    Private Sub PurchaseALicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseALicenseToolStripMenuItem.Click
        subExecute("http://www.vendor.example/OLAPStatisticsSP/purchase.asp")
    End Sub

    Private Sub VisitProductWebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitProductWebsiteToolStripMenuItem.Click
        subExecute("http://www.vendor.example/OLAPStatisticsSP/")
    End Sub

    Private Sub AboutThisProductToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutThisProductToolStripMenuItem.Click
        fAbout.ShowDialog()
    End Sub

    Private Sub fps_Advance(ByVal sender As System.Object, ByVal e As AxFPUSpreadADO._DSpreadEvents_AdvanceEvent) Handles fps.Advance

    End Sub

    Private Sub tvSites_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSites.AfterSelect

    End Sub
End Class
