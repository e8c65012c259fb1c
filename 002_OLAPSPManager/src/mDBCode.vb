Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Shares one connection and one cancel flag between the export and the recordset helpers, so only
''' one connection is tracked at a time.
''' </summary>
Module mDBCode
    ''' <summary>
    ''' fncReturnDBRecordset replaces this on every call, and subCloseConnection closes whichever
    ''' connection is current.
    ''' </summary>
    Public adcConnection As ADODB.Connection
    ''' <summary>
    ''' Checked once per row in subFillDataToDB; rows written before the flag is set stay in the
    ''' file.
    ''' </summary>
    Public blnCancelProcessing As Boolean

#Region "Utility Functions"

    ''' <summary>
    ''' Modifies strField to be compliant with SQL (remove spaces, etc) and returns the field name
    ''' </summary>
    ''' <param name="strField">Original field name</param>
    Public Function GetSQLFriendlyField(ByVal strField As String) As String

        Dim strFieldSQLFriendly As String

        'Replace the characters not welcome in a Field Name
        strFieldSQLFriendly = Replace(strField, ".", "")
        strFieldSQLFriendly = Replace(strFieldSQLFriendly, " ", "_")

        Return strFieldSQLFriendly
    End Function

    ''' <summary>
    ''' Returns an dao.DataTypeEnum enumeration to account for different data types in SharePoint (DateTime, ...)
    ''' </summary>
    ''' <param name="SharePointDataType">SharePoint's native data type to be converted</param>
    Public Function GetDBType(ByVal SharePointDataType As String) As dao.DataTypeEnum
        ' LCase makes the match case-insensitive, so "DateTime" and "datetime" both map to dbDate;
        ' any unlisted type becomes dbText.
        Select Case LCase(SharePointDataType)
            Case "currency"
                Return dao.DataTypeEnum.dbCurrency
            Case "datetime"
                Return dao.DataTypeEnum.dbDate
            Case "counter", "integer", "maxitems", "modstat", "number"
                Return dao.DataTypeEnum.dbLong
            Case "note", "multichoice", "gridchoice", "text"
                Return dao.DataTypeEnum.dbMemo
            Case "attachments", "boolean", "recurrence"
                Return dao.DataTypeEnum.dbBoolean
            Case "choice", "lookup", "threading", "url", "user"
                Return dao.DataTypeEnum.dbText
            Case Else
                Return dao.DataTypeEnum.dbText
        End Select

    End Function

    ''' <summary>
    ''' Rebuilds the database file, writes one row per non-Nothing dictionary value, then in
    ''' statistics mode launches the companion tool on that file.
    ''' </summary>
    Public Function subFillDataToDB(ByRef dicTickets As Dictionary(Of String, cData), ByVal objSelectedFields As cSharePointFields, _
                                    ByRef pb As ProgressBar, _
                                    ByRef lblProgressMain As Label, _
                                    ByVal blnStatisticsMode As Boolean) As Boolean
        On Error GoTo Error_Handler

        Dim intPosition As Long
        Dim rsNewTickets As ADODB.Recordset
        Dim value As cData

        ' Must run before the recordset is opened: it deletes and recreates the file, and
        ' fncGetConnection yields no connection string while the file is missing.
        Call fncCreateDatabase(strFullAccessFilePath, objSelectedFields)

        ' With no items the empty table is still created, but no connection is opened and
        ' intPosition stays 0, so statistics mode shows the no-items message.
        If dicTickets.Count > 0 Then
            ' The table name must match the one created in fncCreateDatabase; blnReadOnly False
            ' gives an optimistic lock so AddNew and Update are allowed.
            rsNewTickets = fncReturnDBRecordset("Select * from tblTable", False, True)

            If Not rsNewTickets Is Nothing Then
                Application.DoEvents()
                ' Value is reset before the new range is applied, so a value left from an earlier
                ' run cannot sit outside it.
                pb.Value = 0
                pb.Maximum = dicTickets.Count
                pb.Minimum = 0
                pb.Visible = True
                lblProgressMain.Text = "Generating table and database file..."

                ' DoEvents per row keeps the form responsive and lets a cancel click set
                ' blnCancelProcessing before the next row.
                For Each value In dicTickets.Values
                    Application.DoEvents()
                    If blnCancelProcessing Then Exit For
                    If Not value Is Nothing Then
                        With rsNewTickets
                            .AddNew()
                            value.ToRS(rsNewTickets, objSelectedFields)
                            .Update()
                            ' Counts only rows actually written, since Nothing values are skipped,
                            ' and drives both the progress bar and the empty-list check.
                            intPosition = intPosition + 1
                            pb.Value = intPosition
                        End With
                    End If
                Next

                ' From here errors are ignored, so a failing Close cannot skip closing the
                ' connection or launching the tool.
                On Error Resume Next
                rsNewTickets.Close()
            End If

            ' Releases the file before the companion tool is started on it.
            Call subCloseConnection()
        End If

        If blnStatisticsMode Then
            If intPosition > 0 Then
                ' Both arguments have spaces turned into "*_*" and are joined by "|"; for example
                ' a registry path "C:\My Data" is passed as "c:*my*_*data".
                ' The database path is given with this system's separator: Mono's argument parsing
                ' drops backslashes.
                Process.Start(IO.Path.Combine(Application.StartupPath, "OLAPStatisticsSP.exe"), EncodeParameterFriendly(EncodeFolderPath(strFullRegistryPath)) & "|" & EncodeParameterFriendly(Replace(strFullAccessFilePath, "\", IO.Path.DirectorySeparatorChar)))
            Else
                MsgBox("This particular SharePoint list has no items!", MsgBoxStyle.Critical, "OLAP Statistics and Reporting for SharePoint")
            End If
        End If

        rsNewTickets = Nothing
        value = Nothing

        subFillDataToDB = True
        Exit Function
Error_Handler:
        subFillDataToDB = False
        ' Closing the connection closes its recordset too and releases the file.
        Call subCloseConnection()
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DBHelper.FillData")
    End Function

    ''' <summary>
    ''' Returns a RecordSetObject
    ''' </summary>
    ''' <param name="strSource"> SQL statement to return the deisred resultset</param>
    ''' <param name="blnReadOnly">Specify if the resultset will be read only</param>
    Public Function fncReturnDBRecordset(ByVal strSource As String, ByVal blnReadOnly As Boolean, Optional ByVal blnReportErrors As Boolean = True, Optional ByVal blnBatchLock As Boolean = False) As ADODB.Recordset
        On Error GoTo Error_Handler
        Dim rsInfo As ADODB.Recordset

        ' Clearing the shared reference makes subSetupConnection build a new connection for this
        ' recordset.
        adcConnection = Nothing
        Call subSetupConnection()

        rsInfo = New ADODB.Recordset
        If Not adcConnection Is Nothing Then

            ' Batch locking takes precedence over blnReadOnly; the final argument 1 is adCmdText,
            ' so strSource is run as SQL text.
            If blnBatchLock Then
                rsInfo.Open(strSource, adcConnection, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic, 1)
            Else
                If blnReadOnly Then
                    rsInfo.Open(strSource, adcConnection, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly, 1)
                Else
                    rsInfo.Open(strSource, adcConnection, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 1)
                End If
            End If


            fncReturnDBRecordset = rsInfo
        Else
            fncReturnDBRecordset = Nothing
        End If

ExitHere:
        ' Drops only the local reference; the returned recordset stays open on adcConnection.
        rsInfo = Nothing
        Exit Function
Error_Handler:
        If blnReportErrors Then
            subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.GetRecordset")
        Else
            Resume ExitHere
        End If
        Resume ExitHere
    End Function

    ''' <summary>
    ''' Creates the database neccessary and tries once or twice
    ''' </summary>
    Public Sub subSetupConnection()
        On Error GoTo Error_Handler

        Dim intCounter As Integer
        Dim strConnectionString As String

        strConnectionString = ""
        If adcConnection Is Nothing Then
            strConnectionString = fncGetConnection
        End If

TryAgain:
        If strConnectionString <> "" Then
            adcConnection = fncCreateObject("ADODB.Connection")
            With adcConnection
                .ConnectionString = strConnectionString
                ' Connect to the database.
                .Open()
            End With

        Else
            adcConnection = Nothing
        End If
        Exit Sub
Error_Handler:
        ' intCounter allows exactly one retry, so a repeating error cannot loop forever.
        If (Err.Number = -2147467259 Or Err.Number = -2147418113) And intCounter = 0 Then
            intCounter = intCounter + 1
            Err.Clear()
            GoTo TryAgain
        End If
        'Runtime error
        adcConnection = Nothing
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.Initialize")
    End Sub

    ''' <summary>
    ''' Makes sure the conneciton is closed. Errors are ignored
    ''' </summary>
    Public Sub subCloseConnection()
        On Error Resume Next
        If Not adcConnection Is Nothing Then
            adcConnection.Close()
            adcConnection = Nothing
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Returns the connection for Access Mode
    ''' </summary>
    Public Function fncGetConnection() As String

        On Error GoTo Error_Handler

        ' A missing file gives an empty string, which subSetupConnection treats as no connection.
        If My.Computer.FileSystem.FileExists(strFullAccessFilePath) Then
            fncGetConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFullAccessFilePath
        Else
            fncGetConnection = ""
        End If

        Exit Function
Error_Handler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.GetCONN")
    End Function

    ''' <summary>
    ''' Returns an object of the desired <paramref name="strClass">class</paramref>
    ''' </summary>
    ''' <param name="strClass">Class to instantiate</param>
    ''' <remarks></remarks>
    Public Function fncCreateObject(ByVal strClass As String) As Object
        ' Every creation error is swallowed; callers must test the result for Nothing.
        On Error Resume Next
        Dim objInstance As Object

        objInstance = CreateObject(strClass)
        Err.Clear()

        If Not objInstance Is Nothing Then
            fncCreateObject = objInstance
        Else
            fncCreateObject = Nothing
        End If

        Err.Clear()
    End Function

    ''' <summary>
    ''' Create <paramref name="strPath">database</paramref> file
    ''' </summary>
    ''' <param name="strPath">Path for database file</param>
    ''' <remarks></remarks>
    Public Function fncCreateDatabase(ByVal strPath As String, ByVal objSelectedFields As cSharePointFields) As Boolean
        On Error GoTo Error_Handler

        Dim db As dao.Database
        Dim objDBEngine As Object
        Dim dtdTickets As dao.TableDef

        objDBEngine = GetDBEngineObject()
        If objDBEngine Is Nothing Then
            fncCreateDatabase = False
            Exit Function
        End If

        ' If the old file cannot be deleted, the whole application ends through subEnd.
        If My.Computer.FileSystem.FileExists(strPath) Then
            On Error Resume Next
            My.Computer.FileSystem.DeleteFile(strPath)
            If Err.Number <> 0 Then
                'Probably process still open in Access.
                MsgBox("Please try again later!")
                Err.Clear()
                Call subEnd()
            End If
            On Error GoTo Error_Handler
        End If

        ' dbVersion40 produces the Jet 4 format that the Jet 4.0 OLE DB provider in
        ' fncGetConnection opens.
        db = objDBEngine.CreateDatabase(strPath, ";LANGID=0x0409;CP=1252;COUNTRY=0", dao.DatabaseTypeEnum.dbVersion40)

        ' The key column ItemID is an autoincrement Long, so rows added in subFillDataToDB are
        ' numbered by the database.
        dtdTickets = fncAddTable(db, "tblTable", "ItemID", "ItemID")

        Dim selectedFieldObject As cSharePointField

        If objSelectedFields.dicList.Count > 0 Then
            For Each selectedFieldObject In objSelectedFields.dicList.Values
                'Record field INFO
                With selectedFieldObject
                    ' Fields that carry a formula get no column in the table.
                    If Trim(.Formula) = "" Then
                        DisplayFriendlyFields(dtdTickets, selectedFieldObject)
                    End If
                End With
            Next
        End If

        ' The file is closed before ADO reopens it for writing rows.
        db.Close()
        fncCreateDatabase = True
        dtdTickets = Nothing
        db = Nothing
        objDBEngine = Nothing
        Exit Function
Error_Handler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.CreateDB")
    End Function

    ''' <summary>
    ''' Display the current column to the database and according to its field type
    ''' </summary>
    ''' <param name="dtdNewTable">The TableDef for the new column.</param>
    ''' <param name="objSelectedField">cSharePointField object.</param>
    Private Sub DisplayFriendlyFields(ByVal dtdNewTable As dao.TableDef, ByVal objSelectedField As cSharePointField)
        On Error GoTo Error_Handler

        Dim dbfType As dao.DataTypeEnum

        dbfType = GetDBType(objSelectedField.FieldType)

        ' The column name is made SQL friendly, while the caption keeps the original text.
        Call subAddField(dtdNewTable, _
                         GetSQLFriendlyField(objSelectedField.Name), _
                         objSelectedField.Caption, _
                         dbfType, _
                         255)
        Exit Sub
Error_Handler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.DisplayFriendlyFields")
    End Sub

    ''' <summary>
    ''' Add a column to a <paramref name="dtdTable">TableDef Object</paramref>
    ''' </summary>
    ''' <param name="strFieldName">New column name</param>
    ''' <param name="dtdTable">TableDef object to which we are going to add the new column</param>
    ''' <param name="dbfType">New column type</param>
    ''' <remarks></remarks>
    Public Sub subAddField(ByRef dtdTable As dao.TableDef, _
                           ByVal strFieldName As String, _
                           ByVal strFieldCaption As String, _
                           ByVal dbfType As dao.DataTypeEnum, _
                           Optional ByVal intLength As Integer = 255)
        On Error GoTo Error_Handler

        Dim dbfField As dao.Field
        Dim dbpProp As dao.Property

        ' An empty name adds no column.
        If strFieldName = "" Then Exit Sub
        If dbfType = dao.DataTypeEnum.dbMemo Then
            dbfField = dtdTable.CreateField(strFieldName, dao.DataTypeEnum.dbMemo)
        Else
            dbfField = dtdTable.CreateField(strFieldName, dbfType)
        End If

        If dbfType = dao.DataTypeEnum.dbText Or dbfType = dao.DataTypeEnum.dbMemo Then
            ' Lets empty strings be stored in text and memo columns instead of being rejected.
            dbfField.AllowZeroLength = True
        End If

        dtdTable.Fields.Append(dbfField)

        If strFieldCaption <> "" Then
            dbpProp = dbfField.CreateProperty("Caption", dao.DataTypeEnum.dbMemo, strFieldCaption)
            dbfField.Properties.Append(dbpProp)
        End If

        'Clearing Objects
        dbfField = Nothing
        dbpProp = Nothing

        Exit Sub
Error_Handler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.NewColumn")
    End Sub

    ''' <summary>
    ''' Add a new <paramref name="strTableName">table</paramref> to a <paramref name="db">database</paramref>
    ''' </summary>
    ''' <param name="db">Database Object</param>
    ''' <param name="strTableName">Table name</param>
    ''' <param name="strIDName">Name for the primary key</param>
    ''' <param name="strIDCaption">Caption for the primary key</param>
    ''' <remarks></remarks>
    Public Function fncAddTable(ByVal db As dao.Database, _
                                ByVal strTableName As String, _
                                Optional ByVal strIDName As String = "", _
                                Optional ByVal strIDCaption As String = "")
        On Error GoTo Error_Handler

        Dim tdfNew As dao.TableDef
        Dim fldID As dao.Field
        Dim prpCaption As dao.Property
        Dim idxPrimaryKey As dao.Index

        tdfNew = db.CreateTableDef(strTableName)

        ' The key is an autoincrement Long, and the primary index is built on the same name.
        fldID = tdfNew.CreateField(strIDName, dao.DataTypeEnum.dbLong)
        fldID.Attributes = dao.FieldAttributeEnum.dbAutoIncrField

        tdfNew.Fields.Append(fldID)

        db.TableDefs.Append(tdfNew)

        If strIDCaption <> "" Then
            prpCaption = fldID.CreateProperty("Caption", dao.DataTypeEnum.dbMemo, strIDCaption)
            fldID.Properties.Append(prpCaption)
        End If

        idxPrimaryKey = tdfNew.CreateIndex("PrimaryKey")

        idxPrimaryKey.Primary = True

        idxPrimaryKey.Fields.Append(idxPrimaryKey.CreateField(strIDName))

        tdfNew.Indexes.Append(idxPrimaryKey)

        ' The returned TableDef is already appended to db, so columns added to it later belong to
        ' the stored table.
        fncAddTable = tdfNew

        'Clearing Objects
        tdfNew = Nothing
        fldID = Nothing
        prpCaption = Nothing
        idxPrimaryKey = Nothing

        Exit Function
Error_Handler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DB.NewTable")
    End Function

#End Region

End Module
