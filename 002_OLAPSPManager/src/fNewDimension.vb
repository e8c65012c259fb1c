''' <summary>
''' Dialog that builds a composite hierarchy from two to five text fields. The caller reads the
''' public fields after the form hides itself.
''' </summary>
Public Class fNewDimension

    ''' <summary>
    ''' DimensionFields is read by the caller after Hide. Cancel clears it, so an empty value means
    ''' nothing was added.
    ''' </summary>
    Public DimensionName As String
    Public DimensionFields As String 'formula, "|" and the internal names of the levels
    Public Formula As String 'contains the raw formula

    'Loads the non-numeric fields, the levels a hierarchy can be made of
    Public Function LoadTextFields(ByVal objListFields As cSharePointFields)
10:     On Error GoTo L0
        Dim objField As cSharePointField
        Dim cboField As ComboBox

20:     For Each cboField In GetFieldCombos()
30:         cboField.Items.Add("")
40:     Next

50:     For Each objField In objListFields.dicList.Values
60:         If LCase(objField.FieldType) <> "currency" And LCase(objField.FieldType) <> "number" And LCase(objField.FieldType) <> "integer" Then
70:             If objField.Formula = "" Then
80:                 For Each cboField In GetFieldCombos()
90:                     cboField.Items.Add(objField.Caption)
100:                Next
110:            End If
120:        End If
130:    Next objField

140:    cboField1.Enabled = True
150:    cboField2.Enabled = False
160:    cboField3.Enabled = False
170:    cboField4.Enabled = False
180:    cboField5.Enabled = False
190:    Exit Function
L0:
200:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewDimension.LoadTextFields")
        Exit Function
    End Function

    Private Function GetFieldCombos() As ComboBox()
        Return New ComboBox() {cboField1, cboField2, cboField3, cboField4, cboField5}
    End Function

    ''' <summary>
    ''' A level's combo is enabled once the one before it has a field.
    ''' </summary>
    Private Sub cboField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboField1.SelectedIndexChanged, cboField2.SelectedIndexChanged, cboField3.SelectedIndexChanged, cboField4.SelectedIndexChanged
        Dim cboFields As ComboBox() = GetFieldCombos()
        Dim cboNext As ComboBox = cboFields(Array.IndexOf(cboFields, sender) + 1)
        If CType(sender, ComboBox).Text = "" Then
            cboNext.SelectedIndex = 0
            cboNext.Enabled = False
        Else
            cboNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The result has the form "COMPOSITE(caption1,caption2)|name1,name2": the captions are the
    ''' level names and the internal names the source columns.
    ''' </summary>
    Private Sub cmdConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfirm.Click
10:     On Error GoTo L0
        Dim strCaptions As String = ""
        Dim strNames As String = ""
        Dim cboField As ComboBox

20:     If Trim(txtDimensionName.Text) = "" Then
30:         lblWarning.Text = "Please specify a name for this hierarchy"
40:         Exit Sub
50:     End If

60:     For Each cboField In GetFieldCombos()
70:         If cboField.Text <> "" Then
80:             If strCaptions <> "" Then
90:                 strCaptions = strCaptions & ","
100:                strNames = strNames & ","
110:            End If
120:            strCaptions = strCaptions & cboField.Text
130:            strNames = strNames & fMain.GetSharepointFieldNameFromCaption(cboField.Text)
140:        End If
150:    Next

160:    If InStr(strCaptions, ",") = 0 Then
170:        lblWarning.Text = "You need to specify atleast two fields to continue"
180:        Exit Sub
190:    End If

200:    If LCase(cmdConfirm.Text) <> "update" Then
210:        If fMain.CustomFieldAlreadyExist(txtDimensionName.Text) Then
220:            lblWarning.Text = "'" & txtDimensionName.Text & "' already exists in the list! Specify another name."
230:            Exit Sub
240:        End If
250:    End If

260:    DimensionName = txtDimensionName.Text
270:    Formula = "COMPOSITE(" & strCaptions & ")"
280:    DimensionFields = Formula & "|" & strNames
        Me.DialogResult = DialogResult.OK
290:    Me.Hide()
300:    Exit Sub
L0:
310:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fNewDimension.cmdConfirm_Click")
    End Sub

    ''' <summary>
    ''' The form is hidden rather than closed, so the caller can still read the public fields.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DimensionName = ""
        DimensionFields = ""
        Formula = ""
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub
End Class
