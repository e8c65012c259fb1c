' Turns a delimited list of field descriptions into cSelectedField objects and then into a SQL
' SELECT over tblTable. FromString splits the input into rows and each row into columns, and
' stores each new field in dicList keyed by its filtered name. It then walks dicList in insertion
' order to build the column list. dicList keeps its entries between calls, so each call also emits
' the fields added by earlier calls.
Option Explicit On
Public Class cSelectedField
    Public FieldName As String
    Public FieldType As String
    Public FieldCaption As String
    Public FunctionName As String
    Public Settings As String
End Class

Public Class cSelectedFields
    ''' <summary>
    ''' Keys are field names. Collection keys compare without regard to case, so names that differ
    ''' only in case count as duplicates and only the first is kept.
    ''' </summary>
    Public dicList As New Collection
    Private Const COLUMN_SEPARATOR As String = ";"
    ''' <summary>
    ''' The input is split into rows on this separator and each row into columns on the semicolon.
    ''' Column order is name, caption, type, function name, settings.
    ''' </summary>
    Private Const ROW_SEPARATOR As String = ":"

    Public Function FromString(ByVal StringToParse As String) As String
        Dim strSelectString As String
        Dim objNewSelectedField As cSelectedField
        Dim strCalculatedFieldsPart As String
        Dim vntStringRowsArray As Object, vntStringRow As Object
        Dim vntColumnsArray As Object
        Dim strCalcExpression As String, vntSplitedCalc As Object
        Dim strFieldNamesPart As String
        Dim i As Integer

        strFieldNamesPart = ""
        strSelectString = ""
        ' Any error, including a row with fewer than five parts, jumps to L0. The handler receives
        ' Erl, which reports the numeric labels below, and FromString then returns Nothing.
        On Error GoTo L0

90:     vntStringRowsArray = Split(StringToParse, ROW_SEPARATOR)

110:    For Each vntStringRow In vntStringRowsArray

120:        vntColumnsArray = Split(vntStringRow, COLUMN_SEPARATOR)
130:        objNewSelectedField = New cSelectedField
140:        With objNewSelectedField
150:            .FieldName = FilterDotFromFieldName(CStr(vntColumnsArray(0)))
170:            .FieldCaption = vntColumnsArray(1)
160:            .FieldType = vntColumnsArray(2)
180:            .FunctionName = vntColumnsArray(3)
190:            .Settings = vntColumnsArray(4)
            End With

200:        If Not Me.dicList.Contains(objNewSelectedField.FieldName) Then
210:            Me.dicList.Add(objNewSelectedField, objNewSelectedField.FieldName)
            End If

        Next

380:    If Me.dicList.Count > 0 Then
            'Creating strFieldNamesPart
            strCalcExpression = ""
            ' Each field's Settings decides what it emits. A calculated tag emits the text before
            ' the first pipe with the tag removed, a composite tag emits nothing, and anything
            ' else emits its bracketed name. For example, ordinary fields A and B give "[A],[B]",
            ' so the result is "SELECT [ItemID], [A],[B] FROM tblTable".
            strCalculatedFieldsPart = ""
390:        For i = 1 To Me.dicList.Count
400:            objNewSelectedField = Me.dicList(i)
440:            If InStr(objNewSelectedField.Settings, strCalculatedTAG) > 0 Then
                    'Calculated field
450:                vntSplitedCalc = Split(objNewSelectedField.Settings, "|")
470:                strCalcExpression = Replace(vntSplitedCalc(0), strCalculatedTAG, "")
480:                If strFieldNamesPart = "" Then
490:                    strFieldNamesPart = strCalcExpression
                    Else
510:                    strFieldNamesPart = strFieldNamesPart & "," & strCalcExpression
                    End If
                ElseIf InStr(objNewSelectedField.Settings, strCompositeTAG) > 0 Then
                    'Composite field
                Else
                    'Ordinary field
620:                If strFieldNamesPart = "" Then
640:                    strFieldNamesPart = "[" & objNewSelectedField.FieldName & "]"
                    Else
660:                    strFieldNamesPart = strFieldNamesPart & ",[" & objNewSelectedField.FieldName & "]"
                    End If
                End If
            Next

            ' A field keyed SenderEmailAddress adds a [DomainName] column after all the others.
            If Me.dicList.Contains("SenderEmailAddress") Then
                If strFieldNamesPart = "" Then
                    strFieldNamesPart = "[DomainName]"
                Else
                    strFieldNamesPart = strFieldNamesPart & "," & "[DomainName]"
                End If
            End If
        End If

        ' With no column collected (only composite fields), the key stands alone.
        If strFieldNamesPart <> "" Then strFieldNamesPart = ", " & strFieldNamesPart
700:    strSelectString = "SELECT [ItemID]" & strFieldNamesPart & " FROM tblTable"
710:    FromString = strSelectString
720:    objNewSelectedField = Nothing
        Exit Function

L0:
250:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cSelectedFields.SetString")
        Exit Function
    End Function

End Class
