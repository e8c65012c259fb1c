''' <summary>
''' Dialog for defining a calculated field from two or three numeric list fields joined by
''' arithmetic operators. LoadNumericFields fills the combos. Each combo change enables the next
''' control in the chain: first operand, first operator, second operand, second operator, third
''' operand. Clearing a combo resets the later ones, and each change redraws the preview in txtView
''' through GetView. The precedence radio buttons choose whether the first pair or the last pair of
''' operands is grouped. cmdAdd validates the choices, fills the public fields CalculatedFieldName,
''' Formula and CalculatedFormula, and hides the form with DialogResult OK so the caller can read
''' them.
''' </summary>
Public Class fNewCalculatedMember

    ''' <summary>
    ''' Builds the expression from field names looked up from the captions. With optPrecedence1 the
    ''' first pair is grouped, so ADD then MULTIPLY over A, B, C gives "(A + B) * C". Otherwise the
    ''' bracket opens before the second operand and is closed only when the third is appended,
    ''' giving "A + (B * C)". A division is wrapped as IIf(divisor&lt;&gt;0, ..., 0) so a zero
    ''' divisor yields 0, e.g. "IIf(B&lt;&gt;0,A / B, 0)".
    ''' </summary>
    Public Function GetView() As String
10:     On Error GoTo L0
20:     Dim strFirstOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboFirst.Text)
30:     Dim strSecondOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboSecond.Text)
40:     Dim strThirdOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboThird.Text)
50:     Dim strOperator1 As String = GetArithmeticOperator(cboOperator1.Text)

        ' Built in two steps: the first pair, then optionally extended with, or wrapped around,
        ' the third operand.
        Dim strExpression As String
        Dim strSecondOperator As String

60:     If optPrecedence1.Checked Then
70:         If strOperator1 = "/" Then
80:             strExpression = "IIf(" & strSecondOperandName & "<>0," & strFirstOperandName & " " & strOperator1 & " " & strSecondOperandName & ", 0)"
90:         Else
100:            strExpression = "(" & strFirstOperandName & " " & strOperator1 & " " & strSecondOperandName & ")"
110:        End If
120:    Else
130:        strExpression = strFirstOperandName & " " & strOperator1 & " (" & strSecondOperandName
140:    End If

150:    If Not cboThird.Text = "" Then
160:        If Not cboOperator2.Text = "" Then
170:            strSecondOperator = GetArithmeticOperator(cboOperator2.Text)

180:            If optPrecedence1.Checked Then
190:                If strSecondOperator = "/" Then
200:                    strExpression = "IIf(" & strThirdOperandName & "<>0," & strExpression & " " & strSecondOperator & _
                                            " " & strThirdOperandName & ", 0)"
210:                Else
220:                    strExpression = strExpression & " " & strSecondOperator & " " & strThirdOperandName
230:                End If
240:            Else
250:                If strSecondOperator = "/" Then
260:                    strExpression = "IIf(" & strThirdOperandName & "<>0," & strExpression & " " & strSecondOperator & _
                                            " " & strThirdOperandName & "), 0)"
270:                Else
280:                    strExpression = strExpression & " " & strSecondOperator & " " & strThirdOperandName & ")"
290:                End If
300:            End If
310:        End If
320:    End If

330:    GetView = strExpression

340:    Exit Function
' On any runtime error the global handler receives the description, number and numeric line label
' from Erl, and the function returns Nothing.
L0:
350:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.GetView")
        Exit Function

    End Function

    ''' <summary>
    ''' Uses the same grouping as GetView, but puts each field name in square brackets and has no
    ''' zero-divisor guard, e.g. "([A] + [B]) * [C]".
    ''' </summary>
    Private Function GetView1() As String
10:     On Error GoTo L0
20:     Dim strFirstOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboFirst.Text)
30:     Dim strSecondOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboSecond.Text)
40:     Dim strThirdOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboThird.Text)

        Dim strExpression As String

50:     If optPrecedence1.Checked Then
60:         strExpression = "([" & strFirstOperandName & "] " & GetArithmeticOperator(cboOperator1.Text) & _
                " [" & strSecondOperandName & "])"
70:     Else
80:         strExpression = "[" & strFirstOperandName & "] " & GetArithmeticOperator(cboOperator1.Text) & _
                " ([" & strSecondOperandName & "]"
90:     End If

100:    If Not cboThird.Text = "" Then
110:        If Not cboOperator2.Text = "" Then
120:            If optPrecedence1.Checked Then
130:                strExpression = strExpression & " " & GetArithmeticOperator(cboOperator2.Text) & _
                                            " [" & strThirdOperandName & "]"
140:            Else
150:                strExpression = strExpression & " " & GetArithmeticOperator(cboOperator2.Text) & _
                                            " [" & strThirdOperandName & "])"
160:            End If
170:        End If
180:    End If

190:    GetView1 = strExpression

200:    Exit Function
L0:
210:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.GetView")
        Exit Function

    End Function

    'Brings the fields (non-formula based) that were selected for the calculated view
    Private Function GetSelectedFields() As String
10:     On Error GoTo L0
20:     Dim strFirstOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboFirst.Text)
30:     Dim strSecondOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboSecond.Text)
40:     Dim strThirdOperandName As String = fMain.GetSharepointFieldNameFromCaption(cboThird.Text)

        ' Comma-separated field names in operand order, e.g. "A,B" or "A,B,C"; the third is added
        ' whenever cboThird has text, whatever cboOperator2 holds.
        Dim strFields As String

50:     strFields = strFirstOperandName & "," & strSecondOperandName

60:     If Not cboThird.Text = "" Then
70:         strFields = strFields & "," & strThirdOperandName
80:     End If

90:     GetSelectedFields = strFields

100:    Exit Function
L0:
110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.GetSelectedFields")
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the operator tags as shown in the combos (e.g. "ADD,MULTIPLY"), not the symbols. The
    ''' second tag is added under the same condition on which GetView appends the third operand:
    ''' both cboOperator2 and cboThird are non-empty.
    ''' </summary>
    Private Function GetSelectedOperators() As String
10:     On Error GoTo L0
        Dim strOperators As String

20:     strOperators = cboOperator1.Text

30:     If Not cboOperator2.Text = "" And Not cboThird.Text = "" Then
40:         strOperators = strOperators & "," & cboOperator2.Text
50:     End If

60:     GetSelectedOperators = strOperators
70:     Exit Function
L0:
80:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.GetSelectedOperators")
        Exit Function

    End Function

    'Loads the numeric fields irrespective of their positions
    Public Function LoadNumericFields(ByVal objListFields As cSharePointFields)
10:     On Error GoTo L0

        ' Only fields typed currency, number or integer (in any case) with an empty Formula become
        ' operand choices. A blank item is added first to every combo, so index 0 is the blank
        ' choice that the change handlers reset to with SelectedIndex = 0. Items are appended on
        ' each call, never replaced.
        Dim objField As cSharePointField

20:     cboOperator1.Items.Add("")
30:     cboOperator1.Items.Add("ADD")
40:     cboOperator1.Items.Add("SUBSTRACT")
50:     cboOperator1.Items.Add("MULTIPLY")
60:     cboOperator1.Items.Add("DIVIDE")

70:     cboOperator2.Items.Add("")
80:     cboOperator2.Items.Add("ADD")
90:     cboOperator2.Items.Add("SUBSTRACT")
100:    cboOperator2.Items.Add("MULTIPLY")
110:    cboOperator2.Items.Add("DIVIDE")

120:    cboFirst.Items.Add("")
130:    cboSecond.Items.Add("")
140:    cboThird.Items.Add("")

150:    For Each objField In objListFields.dicList.Values
160:        'add the numeric fields as choices in the combo boxes
170:        If LCase(objField.FieldType) = "currency" Or LCase(objField.FieldType) = "number" Or LCase(objField.FieldType) = "integer" Then
180:            If objField.Formula = "" Then
190:                cboFirst.Items.Add(objField.Caption)
200:                cboSecond.Items.Add(objField.Caption)
210:                cboThird.Items.Add(objField.Caption)
220:            End If
230:        End If
240:    Next objField

250:    cboFirst.Enabled = True
260:    cboOperator1.Enabled = False
270:    cboSecond.Enabled = False
280:    cboOperator2.Enabled = False
290:    cboThird.Enabled = False

300:    Exit Function
L0:
310:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.LoadNumericFields")
        Exit Function
    End Function

    ''' <summary>
    ''' Maps the tag, in any case, to its symbol; a blank or unknown tag matches no Case, so the
    ''' function returns Nothing, which concatenates as an empty string.
    ''' </summary>
    Private Function GetArithmeticOperator(ByVal strOperatorTag As String) As String

        Select Case UCase(strOperatorTag)
            Case "MULTIPLY"
                GetArithmeticOperator = "*"
            Case "DIVIDE"
                GetArithmeticOperator = "/"
            Case "ADD"
                GetArithmeticOperator = "+"
            Case "SUBSTRACT"
                GetArithmeticOperator = "-"
        End Select

    End Function

    ''' <summary>
    ''' Clearing the first operator resets the second operand to blank index 0. That can raise
    ''' cboSecond's own handler, so the reset cascades to the second operator and the third operand.
    ''' </summary>
    Private Sub cboOperator1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOperator1.SelectedIndexChanged
        If cboOperator1.Text = "" Then
            cboSecond.SelectedIndex = 0
            cboSecond.Enabled = False
        Else
            cboSecond.Enabled = True
        End If


        txtView.Text = GetView()
    End Sub

    ''' <summary>
    ''' A blank second operand resets and disables the second operator, whose handler in turn clears
    ''' and disables the third operand.
    ''' </summary>
    Private Sub cboSecond_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecond.SelectedIndexChanged
        If cboSecond.Text = "" Then
            cboOperator2.SelectedIndex = 0
            cboOperator2.Enabled = False
        Else
            cboOperator2.Enabled = True
        End If

        txtView.Text = GetView()
    End Sub

    ''' <summary>
    ''' A blank third operand resets the second operator without disabling it here; GetView then
    ''' drops the third term because it checks cboThird.
    ''' </summary>
    Private Sub cboThird_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboThird.SelectedIndexChanged
        If cboThird.Text = "" Then
            cboOperator2.SelectedIndex = 0
        Else
            cboOperator2.Enabled = True
        End If

        txtView.Text = GetView()
    End Sub

    ''' <summary>
    ''' Set by cmdAdd before the operand-count checks, so a later validation exit leaves it changed
    ''' while CalculatedFormula stays empty.
    ''' </summary>
    Public CalculatedFieldName As String
    Public CalculatedFormula As String 'contains the final formula for calculating field
    ''' <summary>
    ''' Holds "CALCULATED(expression)" without the alias or the pipe-separated suffix.
    ''' </summary>
    Public Formula As String 'contains the raw formula
    ''' <summary>
    ''' Checks run in this order: a caption is present; both first operands and the first operator
    ''' are chosen; the caption is not already a custom field (skipped when the button reads
    ''' "Update", in any case); a third operand has a second operator; a second operator has a third
    ''' operand. Each failure writes lblWarning and returns with the form still shown.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
10:     On Error GoTo L0
        ' Set to 0 when optPrecedence1 is checked and 1 otherwise. It becomes the third
        ' pipe-separated part of CalculatedFormula, e.g. "CALCULATED((A + B) * C) AS
        ' [Total]|A,B,C|0|ADD,MULTIPLY".
        Dim intOprFlag As Integer
        Dim strSelectedOperators As String

20:     If Trim(txtCaption.Text) = "" Then
30:         lblWarning.Text = "Please specify a caption for this calculated field"
40:         Exit Sub
50:     End If

60:     If cboFirst.Text = "" Or cboSecond.Text = "" Or cboOperator1.Text = "" Then
70:         lblWarning.Text = "You need to specify atleast two operands and an operator to continue"
80:         Exit Sub
90:     End If

100:    If LCase(cmdAdd.Text) <> "update" Then
110:        If fMain.CustomFieldAlreadyExist(txtCaption.Text) Then
120:            lblWarning.Text = "'" & txtCaption.Text & "' already exists in the list! Specify another name."
130:            Exit Sub
140:        End If
150:    End If

160:    CalculatedFieldName = txtCaption.Text
170:    CalculatedFormula = ""

180:    If Not cboThird.Text = "" Then
190:        If cboOperator2.Text = "" Then
200:            lblWarning.Text = "You need to specify the second operator to continue"
210:            Exit Sub
220:        End If
230:    End If

240:    If Not cboOperator2.Text = "" And cboThird.Text = "" Then
250:        lblWarning.Text = "You need to specify the third operand to continue, or make the second operator empty"
260:        Exit Sub
270:    End If

280:    Formula = "CALCULATED(" & GetView() & ")"

290:    If optPrecedence1.Checked Then
300:        intOprFlag = 0
310:    Else
320:        intOprFlag = 1
330:    End If

340:    strSelectedOperators = GetSelectedOperators()
350:    CalculatedFormula = "CALCULATED(" & GetView() & ") AS [" & CalculatedFieldName & "]|" & _
                            GetSelectedFields() & "|" & intOprFlag & "|" & strSelectedOperators
        ' If the form was opened with ShowDialog, setting DialogResult ends that call. Hide keeps
        ' the instance, so the caller can still read the public fields.
        Me.DialogResult = DialogResult.OK
360:    Me.Hide()
370:    Exit Sub
L0:
380:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.cmdAdd_Click")
    End Sub

    ''' <summary>
    ''' Only CalculatedFormula is cleared; Formula and CalculatedFieldName keep whatever an earlier
    ''' add attempt left in them.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        CalculatedFormula = ""
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Shows a preview of whatever selections exist when the form loads.
    ''' </summary>
    Private Sub fNewCalculatedMember_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0

20:     txtView.Text = GetView()
30:     Exit Sub
L0:
40:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewCalculatedMember.Form_Load")
        Exit Sub
    End Sub

    Private Sub optPrecedence1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPrecedence1.CheckedChanged
        txtView.Text = GetView()
    End Sub

    ''' <summary>
    ''' The second grouping differs only once a third operand exists, so without one the preview is
    ''' not redrawn.
    ''' </summary>
    Private Sub optPrecedence2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPrecedence2.CheckedChanged
        If cboThird.Text = "" Then Exit Sub
        txtView.Text = GetView()
    End Sub

    ''' <summary>
    ''' A blank first operand resets the first operator to index 0, which starts the cascade that
    ''' clears every later control.
    ''' </summary>
    Private Sub cboFirst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFirst.SelectedIndexChanged
        If cboFirst.Text = "" Then
            cboOperator1.SelectedIndex = 0
            cboOperator1.Enabled = False
        Else
            cboOperator1.Enabled = True
        End If

        txtView.Text = GetView()
    End Sub

    ''' <summary>
    ''' A blank second operator clears and disables the third operand and forces the first grouping.
    ''' It also disables the alternative grouping, since that needs three operands.
    ''' </summary>
    Private Sub cboOperator2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOperator2.SelectedIndexChanged
        If cboOperator2.Text = "" Then
            cboThird.SelectedIndex = 0
            cboThird.Enabled = False
            optPrecedence1.Checked = True
            optPrecedence2.Enabled = False
        Else
            optPrecedence2.Enabled = True
            cboThird.Enabled = True
        End If

        ' When the third operand is blank, no redraw happens here; if the reset to index 0 changed
        ' cboThird's selection, its own handler has already redrawn the preview.
        If cboThird.Text = "" Then

        Else
            txtView.Text = GetView()
        End If

    End Sub
End Class
