Option Strict Off
Option Explicit On
Public Class cSharePointFields

	Public dicList As New Dictionary(Of String, cSharePointField)

	''' <summary>
	''' Builds a rows-by-6 array in the column order FromArray reads back: caption, type, name (the
	''' key), selection flag, function name, formula.
	''' </summary>
	Public Function ToArray() As Object
		On Error GoTo ERR_Renamed

		Dim varList As Object
		Dim lngIdx As Integer
		Dim objField As cSharePointField

		' An empty dictionary gives zero rows. Nothing entries are skipped, so their rows stay
		' empty at the end of the array.
		ReDim varList(dicList.Count - 1, 5)

		For Each objField In dicList.Values

			If Not (objField Is Nothing) Then
				With objField
					varList(lngIdx, 0) = .Caption
					varList(lngIdx, 1) = .FieldType
					varList(lngIdx, 2) = .Name
					' True is stored as -1, which CBool in FromArray turns back into True.
					varList(lngIdx, 3) = CInt(.IsSelected)
					varList(lngIdx, 4) = .functionName
					varList(lngIdx, 5) = .Formula

					lngIdx = lngIdx + 1
				End With
			End If
		Next objField
		ToArray = varList
		Exit Function

' ToArray has not been assigned yet here, so any error returns Nothing instead of raising.
ERR_Renamed:
		Exit Function
	End Function

	'---------------------------------------------------------------
	' Procedure : FromArray
	' DateTime  : 29/01/2007 14:41
	' Purpose   : Parse a SharePoint fields array
	'---------------------------------------------------------------
	'
	Public Sub FromArray(ByVal varArray As Object, ByVal objAllSharePointFields As cSharePointFields)

		' Only selected rows are kept. Any error ends the load silently and keeps the rows read so
		' far.
		On Error GoTo ERR_Renamed

		Dim lngIdx As Integer
		Dim objField As cSharePointField
		Dim strId As String
		Dim selected As Boolean
		Dim strSplit As Object
		Dim strSubsplit As Object
		Dim strFormula As String
		Dim vSubItem As Object
		Dim vItem As Object
		Dim objAllFieldsItem As cSharePointField


		strFormula = vbNullString

		' WARNING ! THE BINDING INDEX MUST BE 2 (THE ID)
		' IN ORDER TO BE STORE CORRECTLY THE PROPERTY KEY

		dicList = New Dictionary(Of String, cSharePointField)


		For lngIdx = 0 To UBound(varArray)
			' Lets the UI repaint while a long array is read.
			Application.DoEvents()
			strId = varArray(lngIdx, 2)

			If strId <> vbNullString Then

				' The first row for an id wins. If an id was already pulled in as a formula
				' dependency, its own row is skipped, so that row's dependencies are not added.
				If Not dicList.ContainsKey(strId) Then

					objField = New cSharePointField

					With objField
						' CBool("") would raise and end the whole load, so an empty flag counts as
						' unselected. CStr lets ToArray's numeric flags be compared with "".
						If CStr(varArray(lngIdx, 3)) = "" Then
							varArray(lngIdx, 3) = 0
						End If

						selected = CBool(varArray(lngIdx, 3))

						If selected = True Then

							.Name = strId
							.Caption = varArray(lngIdx, 0)
							.FieldType = varArray(lngIdx, 1)
							.IsSelected = selected
							.functionName = varArray(lngIdx, 4)
							.Formula = varArray(lngIdx, 5)

							If dicList.ContainsKey(strId) = False Then dicList.Add(strId, objField)

							'If the field is calculated,
							'we should add the fields used in the formula as we cannot select it (=grayed)
							If InStr(objField.Formula, "COMPOSITE") > 0 Then
								'la formule est de type "ID1,ID2"
								strFormula = Replace(objField.Formula, "COMPOSITE", "", 1, -1, vbBinaryCompare)
								' For example, "COMPOSITE|ID1,ID2" becomes "|ID1,ID2", and the
								' part after "|" gives ID1 and ID2. With no "|", strSplit(1)
								' raises and the load stops here.
								strSplit = Split(strFormula, "|")
								strSubsplit = Split(strSplit(1), ",")

								'On recherche chaque élément concerné dans tous les champs
								For Each vItem In strSubsplit
									'la formule sous la clée contient le nom
									objAllSharePointFields.dicList.TryGetValue(CStr(vItem), objAllFieldsItem)

									' Ids not found in objAllSharePointFields are skipped. Found
									' fields are keyed by their own Name.
									If Not (objAllFieldsItem Is Nothing) Then
										If dicList.ContainsKey(objAllFieldsItem.Name) = False Then

											dicList.Add(objAllFieldsItem.Name, objAllFieldsItem)
										End If
									End If
								Next vItem

							ElseIf InStr(objField.Formula, "CALCULATED") > 0 Then

								'la formule est de type "NAME=2010*3+(Venteq1+Venteq4)"
								strSplit = Split(objField.Formula, "|")
								' The text after the first "|" is split on commas, and each part
								' is looked up as a key.
								strFormula = strSplit(1)
								strSubsplit = Split(strFormula, ",") 'Array of items in formula, comma separated ( [,], [+] )

								'On recherche chaque élément concerné dans tous les champs dont le nom est dans strSubSplit (séparé par des virgules)
								For Each vSubItem In strSubsplit
									objAllSharePointFields.dicList.TryGetValue(CStr(vSubItem), objAllFieldsItem)

									If Not (objAllFieldsItem Is Nothing) Then
										If dicList.ContainsKey(objAllFieldsItem.Name) = False Then

											dicList.Add(objAllFieldsItem.Name, objAllFieldsItem)
										End If
									End If
								Next vSubItem
							End If
						End If

					End With

					objField = Nothing
				End If
			End If
		Next lngIdx

		objField = Nothing

		Exit Sub

ERR_Renamed:
		Exit Sub
	End Sub

	'---------------------------------------------------------------
	' Procedure : ToStringRecord
	' DateTime  : 29/01/2007 14:39
	' Purpose   : dictionnary > string of records (';' between fields, ':' between recods)
	'---------------------------------------------------------------
	'
	Public Function ToStringRecord() As String
		On Error GoTo ERR_Renamed

		Dim objParam As cSharePointField

		Dim strList As String
		Dim strTemp As String
		Dim lngIdx As Long

		strList = ""
		lngIdx = 0

		If dicList.Count > 0 Then

			For Each objParam In dicList.Values
				If Not (objParam Is Nothing) Then
					With objParam
						' IsSelected is not written, because FromString marks every record as
						' selected. A value containing ";" or ":" would shift the fields when read
						' back.
						strTemp = .Name & ";"
						strTemp = strTemp & .Caption & ";"
						strTemp = strTemp & .FieldType & ";"
						strTemp = strTemp & .functionName & ";"
						strTemp = strTemp & .Formula

					End With


					' For example, two fields give "A;a;t;f;x:B;b;t;f;y". An empty list gives "".
					If strList <> vbNullString Then
						strList = strList & ":" & strTemp
					Else
						strList = strTemp
					End If
				End If
			Next objParam
		End If
		ToStringRecord = strList
		objParam = Nothing

		Exit Function
ERR_Renamed:
		Exit Function
	End Function

	'---------------------------------------------------------------
	' Procedure : FromString
	' DateTime  : 29/01/2007 14:39
	' Purpose   : string of records > dictionnary (';' between fields, ':' between recods)
	'---------------------------------------------------------------
	'
	Public Sub FromString(ByVal StringToParse As String)
		On Error GoTo ERR_Renamed

		Dim objField As cSharePointField
		Dim vFields As Object
		Dim vSingledata As Object
		Dim vAllData As Object

		' Adds to the existing list without clearing it, and a key already present keeps its old
		' field. A record with fewer than five parts, including an empty input, raises and stops
		' parsing there.
		vAllData = Split(StringToParse, ":")

		For Each vSingledata In vAllData
			vFields = Split(vSingledata, ";")

			objField = New cSharePointField

			With objField
				.Name = vFields(0)
				.Caption = vFields(1)
				.IsSelected = True 'Added field are already selected, else not added at all
				.FieldType = vFields(2)
				.functionName = vFields(3)
				.Formula = vFields(4)
			End With

			' Store field in collection
			If dicList.ContainsKey(objField.Name) = False Then

				dicList.Add(objField.Name, objField)
			End If
		Next vSingledata
		objField = Nothing

		Exit Sub
ERR_Renamed:
		Exit Sub
	End Sub
End Class
