' Stand-in for the AxFPUSpreadADO.AxfpSpread ActiveX spreadsheet control, which can't run here. fMain
' shows a list's fields in it. This stand-in is a DataGridView with only the members fMain and its
' designer use: cells are addressed 1-based by column and row, row 0 is the column headers, and while
' BlockMode is True a cell setting applies to Col..Col2 x Row..Row2, otherwise to the cell at Col, Row
' (at Row 0, to the whole column).
Public Class AxfpSpread
    Inherits DataGridView

    Public Event ButtonClicked(ByVal sender As Object, ByVal e As _DSpreadEvents_ButtonClickedEvent)
    Public Event DblClick(ByVal sender As Object, ByVal e As _DSpreadEvents_DblClickEvent)
    Public Event Advance(ByVal sender As Object, ByVal e As _DSpreadEvents_AdvanceEvent)

    Public Property Col As Integer
    Public Property Col2 As Integer
    Public Property Row As Integer
    Public Property Row2 As Integer
    Public Property BlockMode As Boolean
    ' 2: ColWidth is given in twips.
    Public Property UnitType As Integer

    ' Set by the callers; they change nothing here.
    Public Property FontName As String
    Public Property TypeCheckCenter As Boolean
    Public Property TypeTextShadow As Boolean
    Public Property ButtonDrawMode As Integer
    Public Property UserColAction As Integer
    Public Property ScrollBarExtMode As Boolean
    Public Property BackColorStyle As Integer
    Public Property OcxState As AxHost.State

    Public Sub New()
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
    End Sub

    Public Property MaxCols As Integer
        Get
            Return ColumnCount
        End Get
        Set(ByVal value As Integer)
            ' Plain columns, so that a column's cells can be of any of the cell types.
            While ColumnCount < value
                Columns.Add(New DataGridViewColumn(New DataGridViewTextBoxCell))
            End While
            While ColumnCount > value
                Columns.RemoveAt(ColumnCount - 1)
            End While
        End Set
    End Property

    Public Property MaxRows As Integer
        Get
            Return RowCount
        End Get
        Set(ByVal value As Integer)
            RowCount = value
        End Set
    End Property

    ''' <summary>
    ''' The last row that holds data.
    ''' </summary>
    Public ReadOnly Property DataRowCnt As Integer
        Get
            For r As Integer = RowCount To 1 Step -1
                For c As Integer = 1 To ColumnCount
                    If HasData(c, r) Then Return r
                Next
            Next
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' The last column that holds data.
    ''' </summary>
    Public ReadOnly Property DataColCnt As Integer
        Get
            For c As Integer = ColumnCount To 1 Step -1
                For r As Integer = 1 To RowCount
                    If HasData(c, r) Then Return c
                Next
            Next
            Return 0
        End Get
    End Property

    Private Function HasData(ByVal c As Integer, ByVal r As Integer) As Boolean
        Return "" & CellAt(c, r).Value <> ""
    End Function

    ''' <summary>
    ''' A cell the user is still editing (a ticked box, a chosen measure) is committed before the sheet
    ''' is read or written.
    ''' </summary>
    Private Function CellAt(ByVal c As Integer, ByVal r As Integer) As DataGridViewCell
        If IsCurrentCellInEditMode Then EndEdit()
        Return Rows(r - 1).Cells(c - 1)
    End Function

    ''' <summary>
    ''' A check box reads "1" or "0"; other cells read their text.
    ''' </summary>
    Private Function CellText(ByVal cell As DataGridViewCell) As String
        If TypeOf cell Is DataGridViewCheckBoxCell Then
            Return IIf(True.Equals(cell.Value), "1", "0")
        End If
        Return "" & cell.Value
    End Function

    ''' <summary>
    ''' A check box is checked by "True" or any non-zero number ("1", and -1 from cSharePointFields).
    ''' </summary>
    Private Sub PutText(ByVal cell As DataGridViewCell, ByVal value As Object)
        Dim strValue As String = "" & value
        If TypeOf cell Is DataGridViewCheckBoxCell Then
            cell.Value = LCase(strValue) = "true" OrElse Val(strValue) <> 0
        Else
            cell.Value = strValue
        End If
    End Sub

    ''' <summary>
    ''' Row 0 sets the column header. A row past MaxRows adds rows up to it.
    ''' </summary>
    Public Sub SetText(ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
        If row = 0 Then
            Columns(col - 1).HeaderText = "" & value
        Else
            If row > RowCount Then RowCount = row
            PutText(CellAt(col, row), value)
        End If
    End Sub

    ''' <summary>
    ''' Returns False, leaving value as it is, when the cell is outside the sheet.
    ''' </summary>
    Public Function GetText(ByVal col As Integer, ByVal row As Integer, ByRef value As Object) As Boolean
        If col < 1 Or col > ColumnCount Or row < 0 Or row > RowCount Then Return False
        If row = 0 Then
            value = Columns(col - 1).HeaderText
        Else
            value = CellText(CellAt(col, row))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Element (r, c) of the 2-D array goes into cell (col + c, row + r).
    ''' </summary>
    Public Sub SetArray(ByVal col As Integer, ByVal row As Integer, ByVal values As Object)
        For r As Integer = 0 To UBound(values, 1)
            For c As Integer = 0 To UBound(values, 2)
                SetText(col + c, row + r, values(r, c))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs action on the cells a setting applies to (see the top of the file), within the sheet.
    ''' </summary>
    Private Sub ForCells(ByVal action As Action(Of DataGridViewCell))
        Dim c1 As Integer = Col, c2 As Integer = Col, r1 As Integer = Row, r2 As Integer = Row
        If BlockMode Then
            c2 = Col2
            r2 = Row2
        ElseIf Row = 0 Then
            r1 = 1
            r2 = RowCount
        End If
        For c As Integer = Math.Max(c1, 1) To Math.Min(c2, ColumnCount)
            For r As Integer = Math.Max(r1, 1) To Math.Min(r2, RowCount)
                action(CellAt(c, r))
            Next
        Next
    End Sub

    Public Shadows Property Text As String
        Get
            Dim value As Object = ""
            GetText(Col, Row, value)
            Return value
        End Get
        Set(ByVal value As String)
            ForCells(Sub(cell) PutText(cell, value))
        End Set
    End Property

    ''' <summary>
    ''' 10 check box, 8 drop-down list (items from TypeComboBoxList), 5 static text. At Row 0 the
    ''' column's new rows get the type as well.
    ''' </summary>
    Public WriteOnly Property CellType As Integer
        Set(ByVal value As Integer)
            If Not BlockMode And Row = 0 And Col >= 1 And Col <= ColumnCount Then
                Columns(Col - 1).CellTemplate = MakeCell(value)
            End If
            ForCells(Sub(cell)
                         Dim newCell As DataGridViewCell = MakeCell(value)
                         If newCell.GetType Is cell.GetType Then Return
                         Dim strText As String = CellText(cell)
                         newCell.Style = cell.Style
                         cell.OwningRow.Cells(cell.ColumnIndex) = newCell
                         PutText(newCell, strText)
                     End Sub)
        End Set
    End Property

    Private Function MakeCell(ByVal intType As Integer) As DataGridViewCell
        Select Case intType
            Case 10
                Return New DataGridViewCheckBoxCell
            Case 8
                Return New DataGridViewComboBoxCell
            Case 5
                Dim cell As New DataGridViewTextBoxCell
                cell.ReadOnly = True
                Return cell
            Case Else
                Return New DataGridViewTextBoxCell
        End Select
    End Function

    ''' <summary>
    ''' Tab-separated items of the drop-down list cells.
    ''' </summary>
    Public WriteOnly Property TypeComboBoxList As String
        Set(ByVal value As String)
            ForCells(Sub(cell)
                         If TypeOf cell Is DataGridViewComboBoxCell Then
                             CType(cell, DataGridViewComboBoxCell).Items.Clear()
                             CType(cell, DataGridViewComboBoxCell).Items.AddRange(Split(value, vbTab))
                         End If
                     End Sub)
        End Set
    End Property

    Public Shadows WriteOnly Property BackColor As Color
        Set(ByVal value As Color)
            ForCells(Sub(cell) cell.Style.BackColor = value)
        End Set
    End Property

    Public Shadows WriteOnly Property ForeColor As Color
        Set(ByVal value As Color)
            ForCells(Sub(cell) cell.Style.ForeColor = value)
        End Set
    End Property

    ''' <summary>
    ''' 0 left, 1 right, 2 centre.
    ''' </summary>
    Public WriteOnly Property TypeHAlign As Integer
        Set(ByVal value As Integer)
            Dim align As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft
            If value = 1 Then align = DataGridViewContentAlignment.MiddleRight
            If value = 2 Then align = DataGridViewContentAlignment.MiddleCenter
            ForCells(Sub(cell) cell.Style.Alignment = align)
        End Set
    End Property

    ''' <summary>
    ''' Locked cells are read-only.
    ''' </summary>
    Public WriteOnly Property Lock As Boolean
        Set(ByVal value As Boolean)
            ForCells(Sub(cell) cell.ReadOnly = value)
        End Set
    End Property

    Public WriteOnly Property ColHidden As Boolean
        Set(ByVal value As Boolean)
            Columns(Col - 1).Visible = Not value
        End Set
    End Property

    ''' <summary>
    ''' With UnitType 2 the width is in twips, 15 to a pixel.
    ''' </summary>
    Public WriteOnly Property ColWidth(ByVal col As Integer) As Double
        Set(ByVal value As Double)
            If UnitType = 2 Then value = value / 15
            Columns(col - 1).Width = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Sorts rows row..row2 by the text of column key, ascending. The rows move whole, with their
    ''' cell types and colours.
    ''' </summary>
    Public Overloads Sub Sort(ByVal col As Integer, ByVal row As Integer, ByVal col2 As Integer, ByVal row2 As Integer, ByVal sortBy As Integer, ByVal key As Integer, ByVal order As Integer)
        Dim lstRows As New List(Of DataGridViewRow)
        For r As Integer = row To row2
            lstRows.Add(Rows(r - 1))
        Next
        lstRows = lstRows.OrderBy(Function(x) CellText(x.Cells(key - 1)), StringComparer.CurrentCultureIgnoreCase).ToList
        For Each x As DataGridViewRow In lstRows
            Rows.Remove(x)
        Next
        For i As Integer = 0 To lstRows.Count - 1
            Rows.Insert(row - 1 + i, lstRows(i))
        Next
    End Sub

    ''' <summary>
    ''' A check box takes its new value after this event, so the click is reported once it is done.
    ''' </summary>
    Protected Overrides Sub OnCellContentClick(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellContentClick(e)
        If e.RowIndex >= 0 AndAlso TypeOf Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewCheckBoxCell Then
            BeginInvoke(New Action(Sub() RaiseEvent ButtonClicked(Me, New _DSpreadEvents_ButtonClickedEvent(e.RowIndex + 1))))
        End If
    End Sub

    Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellDoubleClick(e)
        RaiseEvent DblClick(Me, New _DSpreadEvents_DblClickEvent(e.RowIndex + 1))
    End Sub

    ''' <summary>
    ''' A drop-down cell may hold a text that is not (yet) one of its items; it is shown as it is
    ''' instead of raising an error.
    ''' </summary>
    Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
    End Sub
End Class

Public Class _DSpreadEvents_ButtonClickedEvent
    Public Row As Integer
    Public Sub New(ByVal row As Integer)
        Me.Row = row
    End Sub
End Class

Public Class _DSpreadEvents_DblClickEvent
    Public Row As Integer
    Public Sub New(ByVal row As Integer)
        Me.Row = row
    End Sub
End Class

Public Class _DSpreadEvents_AdvanceEvent
End Class
