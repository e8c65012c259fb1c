' Writes a view field's display name, column flag, index and measure position as one
' semicolon-joined line and parses that line back. cViewFields only holds such fields in a
' Collection.
Option Explicit On
Public Class cViewField
    Public DisplayName As String
    Public IsColumnField As Boolean
    Public IndexNumber As Integer
    Public MeasurePosition As Integer

    ''' <summary>
    ''' CInt(True) is -1, so a field with "Sales", True, 2, 0 gives "Sales;-1;2;0". CBool reads any
    ''' nonzero number back as True.
    ''' </summary>
    Public Function ToText() As String
        On Error GoTo L0

100:    ToText = Me.DisplayName & ";" & CInt(Me.IsColumnField) & ";" & Me.IndexNumber & ";" & Me.MeasurePosition

        Exit Function

L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ViewField.ToText")
        Exit Function
    End Function

    Public Sub FromText(strField As String)

        On Error GoTo L0
100:    Dim strArray As Object

110:    strArray = Split(strField, ";")
120:    Me.DisplayName = strArray(0)
130:    Me.IsColumnField = CBool(strArray(1))
140:    Me.IndexNumber = CInt(strArray(2))
150:    Me.MeasurePosition = CInt(strArray(3))

        Exit Sub

L0:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ViewField.FromText")
        Exit Sub
    End Sub

End Class

Public Class cViewFields
    Public dicList As New Collection
End Class
