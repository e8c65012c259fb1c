''' <summary>
''' Shows the favourite lists saved under the current user's registry value "Favorites", where each
''' line holds "url;name;guid", and lets the user choose one or delete one. On load, the lines fill
''' the list view and the first row is selected. Load copies the chosen row into the three public
''' fields and closes with OK. Cancel clears the fields. Remove rewrites the registry value without
''' the matching lines.
''' </summary>
Public Class fFavorites
    ''' <summary>
    ''' Filled by cmdLoad_Click and blanked by cmdCancel_Click, for the caller to read once the
    ''' dialog has closed.
    ''' </summary>
    Public strURL As String
    Public strListName As String
    Public strListGUID As String

    Private Sub LoadFavoritesFromRegistry()
        On Error GoTo L0

        Dim klHive As Integer = Microsoft.Win32.RegistryHive.CurrentUser '(HKEY_CURRENT_USER)
        Dim strKeyPath As String = "Software\PeldeNor\OSS"
        Dim strValueName As String = "Favorites"
        Dim strValue As String = ""
        Dim strFavorites As String
        Dim varFavoritesList As Object
        Dim varFavoritesItem As Object
        Dim varFavoritesDetails As Object
        Dim lviItem As ListViewItem

        strFavorites = ReadFromRegistry(klHive, strKeyPath, strValueName, strValue)
710:
        ' An empty value skips both the parsing and the Clear call, so any rows already in the
        ' list stay.
        If strFavorites = "" Then GoTo PassThru
        'split the string into an array, based on line breaks
400:
        varFavoritesList = Split(strFavorites, vbCrLf)

        'clear the list
        lvLists.Items.Clear()

        'add each item as a member of the array
410:
        For Each varFavoritesItem In varFavoritesList
            If varFavoritesItem <> "" Then
                'split each array item into two elements
                varFavoritesDetails = Split(varFavoritesItem, ";")

                'add the items to the listview
430:
                ' Field 1 (name) becomes the row text, field 0 (url) its first subitem and field 2
                ' (guid) the Tag. A line with fewer than three fields fails here and jumps to L0,
                ' which ends the load.
                lviItem = lvLists.Items.Add(LCase(varFavoritesDetails(1)), "list")
                lviItem.SubItems.Add(LCase(varFavoritesDetails(0)))
                lviItem.Tag = CStr(varFavoritesDetails(2))
            End If
        Next
PassThru:
        ' Preselecting the first row lets Load work without a click.
        If Not lvLists.Items.Count = 0 Then
            lvLists.Items(0).Selected = True
        End If

        'clean up
        lviItem = Nothing

        Exit Sub
L0:
        ' Erl gives the numbered label (710, 400, 410 or 430) last passed before the failure.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.LoadFavoritesFromRegistry")
    End Sub

    Private Sub fFavorites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo L0

        'load favorites
        LoadFavoritesFromRegistry()

        'if we found nothing, disable that cmdLoad
        If lvLists.Items.Count = 0 Then cmdLoad.Enabled = False

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.Form_Load")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        strURL = ""
        strListName = ""
        strListGUID = ""
        ' The cleared fields tell the caller that nothing was chosen.
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        On Error GoTo L0
        If lvLists.SelectedItems.Count > 0 Then
            Me.DialogResult = DialogResult.OK
            Me.Hide()
            ' The fields are set in this same handler, after Hide, so they are ready when the
            ' handler returns.
            strURL = lvLists.SelectedItems(0).SubItems(1).Text
            strListName = lvLists.SelectedItems(0).Text
            strListGUID = CStr(lvLists.SelectedItems(0).Tag)
        End If
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fMain.cmdLoad_Click")
    End Sub

    ''' <summary>
    ''' Drops the selected favourite from the list and rewrites the registry value "Favorites" without
    ''' its "url;list;guid" line.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        On Error GoTo L0
        Dim strKeyPath As String = "Software\PeldeNor\OSS"
        Dim strFavorites As String = ""
        Dim varFavoritesItem As Object
        Dim varFavoritesDetails As Object

        If lvLists.SelectedItems.Count = 0 Then Exit Sub
        Dim lviItem As ListViewItem = lvLists.SelectedItems(0)

        ' Re-reading the registry, not the rows, keeps each surviving line's guid and original
        ' case.
        For Each varFavoritesItem In Split(ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, strKeyPath, "Favorites", ""), vbCrLf)
            If varFavoritesItem <> "" Then
                varFavoritesDetails = Split(varFavoritesItem, ";")
                ' A line matches when its lowercased url and name both equal the row's; the guid
                ' is ignored, so every duplicate of that pair is dropped.
                If Not (LCase(varFavoritesDetails(0)) = lviItem.SubItems(1).Text And LCase(varFavoritesDetails(1)) = lviItem.Text) Then
                    If strFavorites = "" Then
                        strFavorites = varFavoritesItem
                    Else
                        strFavorites = strFavorites & vbCrLf & varFavoritesItem
                    End If
                End If
            End If
        Next
        ' This is written even when empty, which clears all favourites.
        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, strKeyPath, "Favorites", strFavorites)

        lvLists.Items.Remove(lviItem)
        If lvLists.Items.Count = 0 Then cmdLoad.Enabled = False
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fFavorites.cmdRemove_Click")
    End Sub

End Class
