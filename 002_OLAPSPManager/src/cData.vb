''' <summary>
''' Holds one list item's values keyed by field name, filled from XML row attributes and written out
''' either into an ADODB recordset row or as a comma-separated SQL value list. FromXMLAttributes
''' must run first to fill dicList, then ToRS or ToSQL read it back. ToRS, ToSQL and GetFields each
''' walk the same selected-field collection in order and skip fields with a non-blank Formula.
''' GetFields' column list matches ToSQL's values only when every non-formula field has an entry in
''' dicList. Each method sends errors to subGlobalErrorHandler with the failing line from Erl.
''' </summary>
Public Class cData

    ''' <summary>
    ''' Maps each selected field's Name to its raw attribute string; Add throws on a repeated name,
    ''' so two attributes resolving to one field end in the error handler.
    ''' </summary>
    Public dicList As Dictionary(Of String, String)

    Sub New()
        dicList = New Dictionary(Of String, String)
    End Sub
    ''' <summary>
    ''' Keeps only attributes whose name, with "ows_" removed, is a key in the selected fields, e.g.
    ''' "ows_Title" looks up "Title"; unmatched attributes and Nothing entries are skipped.
    ''' </summary>
    Sub FromXMLAttributes(ByRef varAttributes As Xml.XmlAttributeCollection, ByVal objSelectedFields As cSharePointFields)
10:     On Error GoTo ShowError

        Dim objField As cSharePointField
        Dim sOriginalFieldName As String
        Dim objItem As Xml.XmlAttribute

20:     For Each objItem In varAttributes
30:         sOriginalFieldName = Replace(objItem.Name, "ows_", "")
40:         If objSelectedFields.dicList.ContainsKey(sOriginalFieldName) Then
50:             objField = objSelectedFields.dicList(sOriginalFieldName)
60:             If Not (objField Is Nothing) Then
70:                 Select Case objField.FieldType
                        ' The match is case-sensitive, so only these six spellings of user types
                        ' go through fncClearUserNumber; any other casing falls to Case Else and
                        ' is stored raw.
                        Case "User", "user", "USER", "UserMulti", "usermulti", "USERMULTI"
80:                         dicList.Add(objField.Name, fncClearUserNumber(objItem.Value))
90:                     Case Else
100:                        dicList.Add(objField.Name, objItem.Value)
110:                End Select
120:            End If
130:        End If
140:    Next
150:    objField = Nothing

160:    Exit Sub
' An error stops the loop midway, leaving the attributes already added in dicList.
ShowError:
170:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cData.FromXMLAttributes")
    End Sub


    ''' <summary>
    ''' Assigns each non-formula field that has an entry in dicList to the recordset column named by
    ''' GetSQLFriendlyField, converting by the DAO type from GetDBType; it neither moves nor saves
    ''' the record.
    ''' </summary>
    Sub ToRS(ByRef adRS As ADODB.Recordset, ByVal objSelectedFields As cSharePointFields)
10:     On Error GoTo ShowError

20:     If objSelectedFields.dicList.Count <= 0 Then Exit Sub
        Dim objField As cSharePointField
        Dim varItem As Object
30:     For Each objField In objSelectedFields.dicList.Values
40:
50:
60:         If (Trim(objField.Formula) = "") Then
                ' Fields with no stored value leave their recordset column untouched.
                If dicList.ContainsKey(objField.Name) Then
70:                 varItem = dicList(objField.Name)
80:                 If (Not IsDBNull(varItem)) Then
90:                     Select Case GetDBType(objField.FieldType)
                            ' Types outside these six keep the raw string; CInt rounds to the
                            ' nearest integer, so "3.7" becomes 4, and values beyond Int32 range
                            ' raise an error caught by ShowError.
                            Case dao.DataTypeEnum.dbText, dao.DataTypeEnum.dbMemo
100:                            varItem = CStr(varItem)
110:                        Case dao.DataTypeEnum.dbBoolean
120:                            varItem = CBool(varItem)
130:                        Case dao.DataTypeEnum.dbCurrency
140:                            varItem = CDbl(varItem)
150:                        Case dao.DataTypeEnum.dbDate
160:                            varItem = CDate(varItem)
170:                        Case dao.DataTypeEnum.dbLong
180:                            varItem = CLng(varItem)
190:                        Case dao.DataTypeEnum.dbNumeric
200:                            varItem = CInt(varItem)
210:                    End Select
220:                Else
230:                    Select Case GetDBType(objField.FieldType)
                            ' Placeholders: a single space for text, 0 for numbers and booleans,
                            ' and the minimum Date value for dates.
                            Case dao.DataTypeEnum.dbText, dao.DataTypeEnum.dbMemo
240:                            varItem = " "
250:                        Case dao.DataTypeEnum.dbBoolean
260:                            varItem = 0
270:                        Case dao.DataTypeEnum.dbCurrency
280:                            varItem = CDbl("0")
290:                        Case dao.DataTypeEnum.dbDate
300:                            varItem = New Date
310:                        Case dao.DataTypeEnum.dbLong
320:                            varItem = 0
330:                        Case dao.DataTypeEnum.dbNumeric
340:                            varItem = 0
350:                    End Select
360:                End If
370:                adRS.Fields(GetSQLFriendlyField(objField.Name)).Value = varItem
380:            End If
390:        End If
400:    Next
410:    objField = Nothing

420:
430:
440:    Exit Sub
' Errors here are reported under the name "cData.SetRecordset".
ShowError:
450:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cData.SetRecordset")
    End Sub
    ''' <summary>
    ''' Builds the value part of an insert statement in selected-field order; with an empty field
    ''' collection it exits before assigning and returns Nothing.
    ''' </summary>
    Function ToSQL(ByVal objSelectedFields As cSharePointFields) As String
10:     On Error GoTo ShowError

        Dim objField As cSharePointField
        ' Starting empty lets the first value go in without a leading comma, e.g. 'x',-1,5.
        Dim sSQL As String = ""

20:     If objSelectedFields.dicList.Count <= 0 Then Exit Function
        Dim varItem As Object
30:     For Each objField In objSelectedFields.dicList.Values
40:
50:
60:         If (Trim(objField.Formula) = "") Then
                If dicList.ContainsKey(objField.Name) Then
70:                 varItem = dicList(objField.Name)
80:                 If (Not IsDBNull(varItem)) Then
90:                     Select Case GetDBType(objField.FieldType)
                            ' Quotes in text are removed, not escaped, so O'Neil becomes 'ONeil';
                            ' True becomes -1 through CInt(CBool); dates are wrapped in # using
                            ' the current culture's CStr format; any other type shows the caption
                            ' in a message box and appends the raw value unquoted.
                            Case dao.DataTypeEnum.dbText, dao.DataTypeEnum.dbMemo
100:                            varItem = "'" & Replace(varItem, "'", "") & "'"
110:                        Case dao.DataTypeEnum.dbBoolean
120:                            varItem = CInt(CBool(varItem))
130:                        Case dao.DataTypeEnum.dbCurrency
140:                            varItem = CDbl(varItem)
150:                        Case dao.DataTypeEnum.dbDate
160:                            varItem = "#" & CStr(CDate(varItem)) & "#"
170:                        Case dao.DataTypeEnum.dbLong
180:                            varItem = CLng(varItem)
190:                        Case dao.DataTypeEnum.dbNumeric
200:                            varItem = CInt(varItem)
210:                        Case Else
220:                            MsgBox(objField.Caption)
230:                    End Select
240:                Else
250:                    Select Case GetDBType(objField.FieldType)
                            ' Unlike ToRS, a missing date here becomes the current time and text
                            ' becomes an empty quoted string.
                            Case dao.DataTypeEnum.dbText, dao.DataTypeEnum.dbMemo
260:                            varItem = "''"
270:                        Case dao.DataTypeEnum.dbBoolean
280:                            varItem = 0
290:                        Case dao.DataTypeEnum.dbCurrency
300:                            varItem = CDbl("0")
310:                        Case dao.DataTypeEnum.dbDate
320:                            varItem = "#" & CStr(Now) & "#"
330:                        Case dao.DataTypeEnum.dbLong
340:                            varItem = 0
350:                        Case dao.DataTypeEnum.dbNumeric
360:                            varItem = 0
370:                    End Select
380:                End If
390:                If (sSQL = "") Then
400:                    sSQL = varItem
410:                Else
420:                    sSQL = sSQL & "," & varItem
430:                End If
440:            End If
450:        End If
460:    Next
470:    ToSQL = sSQL
480:    objField = Nothing

490:
500:
510:    Exit Function
' An error skips the final assignment, so the function returns Nothing.
ShowError:
520:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cData.ToSQL")
    End Function

    ''' <summary>
    ''' Returns the bracketed column list, e.g. "[A], [B]", for non-formula fields only, without
    ''' checking dicList, so it depends on the field collection alone.
    ''' </summary>
    Function GetFields(ByVal objSelectedFields As cSharePointFields) As String
10:     On Error GoTo ShowError

        Dim objField As cSharePointField
        Dim sSQL As String = ""

20:     If objSelectedFields.dicList.Count <= 0 Then Exit Function
        Dim varItem As Object
30:     For Each objField In objSelectedFields.dicList.Values
40:
50:
60:         If (Trim(objField.Formula) = "") Then
70:             If (sSQL = "") Then
80:                 sSQL = "[" & GetSQLFriendlyField(objField.Name) & "]"
90:             Else
100:                sSQL = sSQL & ", [" & GetSQLFriendlyField(objField.Name) & "]"
110:            End If
120:        End If
130:
140:    Next
150:    GetFields = sSQL
160:    objField = Nothing
170:    varItem = Nothing

180:
190:    Exit Function
ShowError:
200:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cData.GetFields")
    End Function

End Class
