' Stand-in for RadarSoft's OLAP grid and chart controls (RadarSoft.WinForms.Grid.TOLAPGrid and
' RadarSoft.WinForms.GridChart.TOLAPChart) and their export settings, with only the members the
' statistics tool's frmMain uses. It is a stand-in, written from the tool's calls: both show the pivot
' as a table of aggregated figures (the chart draws no chart), beside a structure tree from which the
' user pivots by hand (right-click a hierarchy or a measure).

Namespace RadarSoft.WinForms

    ''' <summary>
    ''' What the grid and the chart share. The table has one row per combination of the row
    ''' hierarchies' members and one column per combination of the column hierarchies' members and
    ''' visible measure (or one row per row combination and measure when the measures go to the
    ''' rows); each cell holds the measure's aggregate over the records that match.
    ''' </summary>
    Public Class TOLAPControl
        Inherits UserControl

        Public ReadOnly Dimensions As New TDimensions
        Public ReadOnly Measures As New TMeasures
        Public ReadOnly AxesLayout As New TAxesLayout
        Public ReadOnly OLAPExport As New TOLAPExport
        Public ReadOnly CubeStructureTree As New TreeView
        Private ReadOnly splitToolbox As New SplitContainer
        Private ReadOnly tblFigures As New DataGridView
        Private ReadOnly mnuTree As New ContextMenuStrip
        Private WithEvents objCube As Desktop.TOLAPCube
        Private blnUpdating As Boolean
        Private ReadOnly strRowArea, strColumnArea As String

        ''' <summary>The area names label the tree's menu and the placed hierarchies.</summary>
        Friend Sub New(ByVal strRowAreaName As String, ByVal strColumnAreaName As String)
            strRowArea = strRowAreaName
            strColumnArea = strColumnAreaName
            splitToolbox.Dock = DockStyle.Fill
            splitToolbox.FixedPanel = FixedPanel.Panel1
            splitToolbox.Panel1Collapsed = True
            CubeStructureTree.Dock = DockStyle.Fill
            CubeStructureTree.ContextMenuStrip = mnuTree
            tblFigures.Dock = DockStyle.Fill
            tblFigures.ReadOnly = True
            tblFigures.AllowUserToAddRows = False
            tblFigures.RowHeadersVisible = False
            splitToolbox.Panel1.Controls.Add(CubeStructureTree)
            splitToolbox.Panel2.Controls.Add(tblFigures)
            Controls.Add(splitToolbox)
            Size = New Size(800, 400)
            splitToolbox.SplitterDistance = 250
            mnuTree.Items.Add("Put on " & strRowArea, Nothing, AddressOf mnuArea_Click)
            mnuTree.Items.Add("Put on " & strColumnArea, Nothing, AddressOf mnuArea_Click)
            mnuTree.Items.Add("Take off", Nothing, AddressOf mnuTakeOff_Click)
            AddHandler CubeStructureTree.NodeMouseClick, AddressOf CubeStructureTree_NodeMouseClick
        End Sub

        Public Property Cube As Desktop.TOLAPCube
            Get
                Return objCube
            End Get
            Set(ByVal value As Desktop.TOLAPCube)
                objCube = value
                objCube_StructureChanged()
            End Set
        End Property

        ''' <summary>The structure tree beside the table.</summary>
        Public Property ShowToolbox As Boolean
            Get
                Return Not splitToolbox.Panel1Collapsed
            End Get
            Set(ByVal value As Boolean)
                splitToolbox.Panel1Collapsed = Not value
            End Set
        End Property

        ''' <summary>
        ''' Copies the cube's structure: a dimension per dimension name with its hierarchies (the
        ''' levels of a composite only inside it), and the measures, all hidden and off the axes.
        ''' </summary>
        Private Sub objCube_StructureChanged() Handles objCube.StructureChanged
            AxesLayout.RowAxis.Clear()
            AxesLayout.ColumnAxis.Clear()
            Dimensions.Clear()
            Measures.Clear()
            CubeStructureTree.Nodes.Clear()
            If objCube IsNot Nothing AndAlso objCube.Active Then
                For Each objCubeHierarchy As TCubeHierarchy In objCube.Hierarchies
                    If objCubeHierarchy.Composite Is Nothing Then
                        Dim objDimension As TDimension = Dimensions.Find(Function(objItem) objItem.DisplayName = objCubeHierarchy.DimensionName)
                        If objDimension Is Nothing Then
                            objDimension = New TDimension(objCubeHierarchy.DimensionName, Me)
                            Dimensions.Add(objDimension)
                            CubeStructureTree.Nodes.Add(objDimension.DisplayName)
                        End If
                        Dim objHierarchy As New THierarchy(objCubeHierarchy, Me)
                        objDimension.Hierarchies.Add(objHierarchy)
                        Dim objNode As TreeNode = CubeStructureTree.Nodes(Dimensions.IndexOf(objDimension)).Nodes.Add(objHierarchy.DisplayName)
                        objNode.Tag = objHierarchy
                        If objCubeHierarchy.Levels IsNot Nothing Then
                            For Each objLevel As TCubeHierarchy In objCubeHierarchy.Levels
                                objNode.Nodes.Add(objLevel.DisplayName)
                            Next
                        End If
                    End If
                Next
                Dim objMeasuresNode As TreeNode = CubeStructureTree.Nodes.Add("Measures")
                For Each objCubeMeasure As TCubeMeasure In objCube.Measures
                    Dim objMeasure As New TMeasure(objCubeMeasure, Me)
                    Measures.Add(objMeasure)
                    objMeasuresNode.Nodes.Add(objMeasure.DisplayName).Tag = objMeasure
                Next
            End If
            ShowFigures()
        End Sub

        ''' <summary>Changes between BeginUpdate and EndUpdate are shown once, at EndUpdate.</summary>
        Public Sub BeginUpdate()
            blnUpdating = True
        End Sub

        Public Sub EndUpdate()
            blnUpdating = False
            ShowFigures()
        End Sub

        Friend Sub LayoutChanged()
            If Not blnUpdating Then ShowFigures()
        End Sub

        Private Function AxisOf(ByVal enmArea As Common.TLayoutArea) As List(Of THierarchy)
            If enmArea = Common.TLayoutArea.RowArea Or enmArea = Common.TLayoutArea.CategoriesArea Then Return AxesLayout.RowAxis
            Return AxesLayout.ColumnAxis
        End Function

        ''' <summary>Moves the hierarchy to that place of the area (the end if past it).</summary>
        Public Sub Pivoting(ByVal objHierarchy As THierarchy, ByVal enmArea As Common.TLayoutArea, ByVal intPosition As Short)
            AxesLayout.RowAxis.Remove(objHierarchy)
            AxesLayout.ColumnAxis.Remove(objHierarchy)
            Dim colAxis As List(Of THierarchy) = AxisOf(enmArea)
            colAxis.Insert(Math.Min(intPosition, colAxis.Count), objHierarchy)
            LayoutChanged()
        End Sub

        ''' <summary>Shows the measure, with the measures laid out along that area.</summary>
        Public Sub Pivoting(ByVal objMeasure As TMeasure, ByVal enmArea As Common.TLayoutArea)
            If AxisOf(enmArea) Is AxesLayout.RowAxis Then
                AxesLayout.MeasurePosition = Common.TMeasurePosition.Rows
            Else
                AxesLayout.MeasurePosition = Common.TMeasurePosition.Columns
            End If
            objMeasure.Visible = True
            LayoutChanged()
        End Sub

        Public Sub PivotingFirst(ByVal objHierarchy As THierarchy, ByVal enmArea As Common.TLayoutArea)
            Pivoting(objHierarchy, enmArea, 0)
        End Sub

        Public Sub PivotingLast(ByVal objHierarchy As THierarchy, ByVal enmArea As Common.TLayoutArea)
            Pivoting(objHierarchy, enmArea, Short.MaxValue)
        End Sub

        Public Sub PivotingOut(ByVal objHierarchy As THierarchy, ByVal enmArea As Common.TLayoutArea)
            If AxisOf(enmArea).Remove(objHierarchy) Then LayoutChanged()
        End Sub

        Public Sub PivotingOut(ByVal objMeasure As TMeasure, ByVal enmArea As Common.TLayoutArea)
            objMeasure.Visible = False
        End Sub

        ''' <summary>The control's own layout: the width of the structure tree.</summary>
        Public Sub SaveAsXml(ByVal strFile As String)
            Dim xmlLayout As New XElement("Layout", New XAttribute("ToolboxWidth", splitToolbox.SplitterDistance))
            xmlLayout.Save(strFile)
        End Sub

        Public Sub LoadDockFrom(ByVal strFile As String)
            splitToolbox.SplitterDistance = CInt(XElement.Load(strFile).Attribute("ToolboxWidth").Value)
        End Sub

        Private Sub CubeStructureTree_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs)
            CubeStructureTree.SelectedNode = e.Node
        End Sub

        Private Sub mnuArea_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim enmArea As Common.TLayoutArea = Common.TLayoutArea.ColumnArea
            If sender Is mnuTree.Items(0) Then enmArea = Common.TLayoutArea.RowArea
            If CubeStructureTree.SelectedNode Is Nothing Then Exit Sub
            If TypeOf CubeStructureTree.SelectedNode.Tag Is THierarchy Then
                PivotingLast(CType(CubeStructureTree.SelectedNode.Tag, THierarchy), enmArea)
            ElseIf TypeOf CubeStructureTree.SelectedNode.Tag Is TMeasure Then
                Pivoting(CType(CubeStructureTree.SelectedNode.Tag, TMeasure), enmArea)
            End If
        End Sub

        Private Sub mnuTakeOff_Click(ByVal sender As Object, ByVal e As EventArgs)
            If CubeStructureTree.SelectedNode Is Nothing Then Exit Sub
            If TypeOf CubeStructureTree.SelectedNode.Tag Is THierarchy Then
                PivotingOut(CType(CubeStructureTree.SelectedNode.Tag, THierarchy), Common.TLayoutArea.RowArea)
                PivotingOut(CType(CubeStructureTree.SelectedNode.Tag, THierarchy), Common.TLayoutArea.ColumnArea)
            ElseIf TypeOf CubeStructureTree.SelectedNode.Tag Is TMeasure Then
                PivotingOut(CType(CubeStructureTree.SelectedNode.Tag, TMeasure), Common.TLayoutArea.RowArea)
            End If
        End Sub

        ''' <summary>A composite hierarchy stands for its levels, in order.</summary>
        Private Shared Function LevelsOf(ByVal colAxis As List(Of THierarchy)) As List(Of TCubeHierarchy)
            Dim colLevels As New List(Of TCubeHierarchy)
            For Each objHierarchy As THierarchy In colAxis
                If objHierarchy.CubeHierarchy.Levels Is Nothing Then
                    colLevels.Add(objHierarchy.CubeHierarchy)
                Else
                    colLevels.AddRange(objHierarchy.CubeHierarchy.Levels)
                End If
            Next
            Return colLevels
        End Function

        Private Function MembersOf(ByVal objRow As DataRow, ByVal colLevels As List(Of TCubeHierarchy)) As Object()
            Return colLevels.Select(Function(objLevel) objLevel.MemberOf(objCube.ValueOf(objRow, objLevel.ColumnName))).ToArray()
        End Function

        Private Shared Function KeyOf(ByVal arrMembers As Object()) As String
            Return String.Join(ChrW(1), arrMembers.Select(Function(objMember) Convert.ToString(objMember)))
        End Function

        Private Shared Function CompareMembers(ByVal arrA As Object(), ByVal arrB As Object()) As Integer
            For i As Integer = 0 To arrA.Length - 1
                Dim intOrder As Integer = Comparer.Default.Compare(arrA(i), arrB(i))
                If intOrder <> 0 Then Return intOrder
            Next
            Return 0
        End Function

        ''' <summary>
        ''' Fills the table from the records, then marks in the tree what is placed and shown.
        ''' </summary>
        Private Sub ShowFigures()
            tblFigures.Columns.Clear()
            MarkTree()
            If objCube Is Nothing OrElse Not objCube.Active OrElse objCube.DataSource Is Nothing Then Exit Sub

            Dim colRowLevels As List(Of TCubeHierarchy) = LevelsOf(AxesLayout.RowAxis)
            Dim colColumnLevels As List(Of TCubeHierarchy) = LevelsOf(AxesLayout.ColumnAxis)
            Dim colMeasures As List(Of TMeasure) = Measures.FindAll(Function(objMeasure) objMeasure.Visible)
            Dim dicRows As New Dictionary(Of String, Object())
            Dim dicColumns As New Dictionary(Of String, Object())
            Dim dicValues As New Dictionary(Of String, List(Of Object))

            For Each objRow As DataRow In objCube.DataSource.Rows
                Dim arrRow As Object() = MembersOf(objRow, colRowLevels)
                Dim arrColumn As Object() = MembersOf(objRow, colColumnLevels)
                dicRows(KeyOf(arrRow)) = arrRow
                dicColumns(KeyOf(arrColumn)) = arrColumn
                For Each objMeasure As TMeasure In colMeasures
                    Dim strCell As String = KeyOf(arrRow) & ChrW(2) & KeyOf(arrColumn) & ChrW(2) & objMeasure.DisplayName
                    If Not dicValues.ContainsKey(strCell) Then dicValues(strCell) = New List(Of Object)
                    Dim objValue As Object = objCube.ValueOf(objRow, objMeasure.CubeMeasure.ColumnName)
                    If Not (IsDBNull(objValue) OrElse objValue Is Nothing) Then dicValues(strCell).Add(objValue)
                Next
            Next
            Dim colRows As List(Of Object()) = dicRows.Values.ToList()
            colRows.Sort(AddressOf CompareMembers)
            Dim colColumns As List(Of Object()) = dicColumns.Values.ToList()
            colColumns.Sort(AddressOf CompareMembers)

            ' Each table column and row pairs members with a measure (Nothing when the measures
            ' lie along the other direction).
            Dim blnMeasureRows As Boolean = AxesLayout.MeasurePosition = Common.TMeasurePosition.Rows
            Dim colTableColumns As New List(Of KeyValuePair(Of Object(), TMeasure))
            Dim colTableRows As New List(Of KeyValuePair(Of Object(), TMeasure))
            For Each arrColumn As Object() In colColumns
                If blnMeasureRows Then
                    colTableColumns.Add(New KeyValuePair(Of Object(), TMeasure)(arrColumn, Nothing))
                Else
                    colTableColumns.AddRange(colMeasures.Select(Function(objMeasure) New KeyValuePair(Of Object(), TMeasure)(arrColumn, objMeasure)))
                End If
            Next
            For Each arrRow As Object() In colRows
                If blnMeasureRows Then
                    colTableRows.AddRange(colMeasures.Select(Function(objMeasure) New KeyValuePair(Of Object(), TMeasure)(arrRow, objMeasure)))
                Else
                    colTableRows.Add(New KeyValuePair(Of Object(), TMeasure)(arrRow, Nothing))
                End If
            Next

            For Each objLevel As TCubeHierarchy In colRowLevels
                tblFigures.Columns.Add("c" & tblFigures.Columns.Count, objLevel.DisplayName)
            Next
            If blnMeasureRows Then tblFigures.Columns.Add("c" & tblFigures.Columns.Count, "Measures")
            For Each objColumn As KeyValuePair(Of Object(), TMeasure) In colTableColumns
                Dim strHeader As String = String.Join(" / ", objColumn.Key.Select(Function(objMember, i) colColumnLevels(i).MemberText(objMember)))
                If objColumn.Value IsNot Nothing Then strHeader = If(strHeader = "", "", strHeader & " | ") & objColumn.Value.DisplayName
                tblFigures.Columns.Add("c" & tblFigures.Columns.Count, If(strHeader = "", "Value", strHeader))
            Next
            For Each objTableRow As KeyValuePair(Of Object(), TMeasure) In colTableRows
                Dim colCells As List(Of Object) = objTableRow.Key.Select(Function(objMember, i) CObj(colRowLevels(i).MemberText(objMember))).ToList()
                If blnMeasureRows Then colCells.Add(objTableRow.Value.DisplayName)
                For Each objColumn As KeyValuePair(Of Object(), TMeasure) In colTableColumns
                    Dim objMeasure As TMeasure = If(objTableRow.Value, objColumn.Value)
                    Dim strCell As String = KeyOf(objTableRow.Key) & ChrW(2) & KeyOf(objColumn.Key) & ChrW(2) & objMeasure.DisplayName
                    If dicValues.ContainsKey(strCell) Then
                        colCells.Add(Format(objMeasure.CubeMeasure.Aggregate(dicValues(strCell)), objMeasure.CubeMeasure.DefaultFormat))
                    Else
                        colCells.Add("")
                    End If
                Next
                If colCells.Count > 0 Then tblFigures.Rows.Add(colCells.ToArray())
            Next
        End Sub

        ''' <summary>Tree nodes show where each hierarchy is placed and which measures are shown.</summary>
        Private Sub MarkTree()
            For Each objDimensionNode As TreeNode In CubeStructureTree.Nodes
                For Each objNode As TreeNode In objDimensionNode.Nodes
                    If TypeOf objNode.Tag Is THierarchy Then
                        Dim objHierarchy As THierarchy = CType(objNode.Tag, THierarchy)
                        If AxesLayout.RowAxis.Contains(objHierarchy) Then
                            objNode.Text = objHierarchy.DisplayName & " [" & strRowArea & "]"
                        ElseIf AxesLayout.ColumnAxis.Contains(objHierarchy) Then
                            objNode.Text = objHierarchy.DisplayName & " [" & strColumnArea & "]"
                        Else
                            objNode.Text = objHierarchy.DisplayName
                        End If
                    ElseIf TypeOf objNode.Tag Is TMeasure Then
                        Dim objMeasure As TMeasure = CType(objNode.Tag, TMeasure)
                        objNode.Text = objMeasure.DisplayName & If(objMeasure.Visible, " [shown]", "")
                    End If
                Next
            Next
        End Sub

    End Class

    ''' <summary>Export settings kept with the control; nothing here prints or exports.</summary>
    Public Class TOLAPExport
        Public Skin As Common.TSkinType
        Public ReadOnly Options As New TExportOptions
    End Class

    Public Class TExportOptions
        Public Author As String = ""
        Public Title As String = ""
        Public PageOrientation As TPageOrientation
        Public PageBreakeMode As TPageBreakMode
        Public PrintColCaptions As Boolean = True
        Public PrintRowCaptions As Boolean = True
        Public Unit As TMeasureUnits
        Public ReadOnly CellCaptionView As New TCellView
        Public ReadOnly CellDataTotalView As New TCellView
        Public ReadOnly CellDataView As New TCellView
        Public ReadOnly CellGroupView As New TCellView
        Public ReadOnly CellMemberTotalView As New TCellView
        Public ReadOnly CellMemberView As New TCellView
    End Class

    Public Class TCellView
        Public AlignLine As StringAlignment
        Public AlignText As StringAlignment
        Public Background As Color = Color.White
        Public BorderColor As Color = Color.Gray
        Public Font As New Font("Tahoma", 8.25!)
        Public ForeColor As Color = Color.Black
    End Class

End Namespace

Namespace RadarSoft.WinForms.Grid

    Public Class TOLAPGrid
        Inherits TOLAPControl

        Public Sub New()
            MyBase.New("rows", "columns")
        End Sub
    End Class

End Namespace

Namespace RadarSoft.WinForms.GridChart

    ''' <summary>The chart's categories are the table's rows and its series the table's columns.</summary>
    Public Class TOLAPChart
        Inherits TOLAPControl

        Public Sub New()
            MyBase.New("categories", "series")
        End Sub
    End Class

End Namespace
