''' <summary>
''' Keeps license state in module-level globals and persists it as a small XML document, encrypted,
''' in a per-user registry value. ReadLicense loads that value into strLicenseXML, or creates a
''' fresh trial record on first run. fncGetTrialDaysRemaining parses the value through
''' ReadLicenseXML and compares the stored registration text against texts rebuilt from the install
''' folder's creation time and recent dates. subGetLicense turns that day count into the registered
''' and evaluation flags and falls back to the registration dialog. Every write goes through
''' WriteLicenseXML, which serialises the globals and passes the XML to WriteRegLicense. ReadLicense
''' must therefore run before parsing.
''' </summary>
Module modLicense
    ''' <summary>
    ''' Holds the decrypted XML. ReadLicense and WriteRegLicense both set it, so it mirrors the last
    ''' value read or stored.
    ''' </summary>
    Public strLicenseXML As String

    Public blnRegistered As Boolean
    Public blnEval As Boolean
    Public strLicensedKey As String
    Public strRegisteredEmail As String
    Public strDateActivated As String
    Public intRemainingdays As Integer
    Public IsEnterpriseLicense As Boolean
    Public IsExtendedTrial As Boolean


    ''' <summary>
    ''' Returns True only when both flags are False. Before subGetLicense has run, both flags are at
    ''' their default of False, so this also returns True.
    ''' </summary>
    Function IsTrialOver() As Boolean
        If blnRegistered = False And blnEval = False Then
            IsTrialOver = True
        Else
            IsTrialOver = False
        End If
    End Function

    ''' <summary>
    ''' Joins the year with the month and day, each padded to two digits. For example, month 3 and
    ''' day 7 come out as "-03-07".
    ''' </summary>
    Function fncISODate(ByVal dteDate As Date) As String
        Dim strYear As String

        strYear = CStr(Year(dteDate))
        strYear = strYear & "-" & fncTwoDigits(CStr(DatePart("m", dteDate)))
        strYear = strYear & "-" & fncTwoDigits(CStr(DatePart("d", dteDate)))
        fncISODate = strYear
    End Function

    ''' <summary>
    ''' Pads only one-character input, so "7" becomes "07" while "12" passes through unchanged.
    ''' </summary>
    Function fncTwoDigits(ByVal strNumber As String) As String
        If Len(strNumber) = 1 Then
            fncTwoDigits = "0" & strNumber
        Else
            fncTwoDigits = strNumber
        End If
    End Function

    ''' <summary>
    ''' Reads the children of the first Data element by position: the registration text (which is
    ''' returned), the key, the email and the activation date. This depends on the child order
    ''' written by WriteLicenseXML. A key ending in "EL" or "DX" sets IsEnterpriseLicense, and "DX"
    ''' also sets IsExtendedTrial. Only the fourth child is read under Resume Next.
    ''' </summary>
    Private Function ReadLicenseXML() As String
        On Error GoTo EH
10:       Dim xnodeLoaded As System.Xml.XmlNode

20:       Dim xnodelistLoaded As System.Xml.XmlNodeList
30:       Dim xmldocLoaded As System.Xml.XmlDocument
40:       Dim xmlstr As String
50:       Dim strRet As String
60:       strRet = ""

70:       xmlstr = strLicenseXML
80:       xmldocLoaded = New System.Xml.XmlDocument
          ' Setting the resolver to Nothing stops LoadXml from resolving external DTDs or
          ' entities.
          xmldocLoaded.XmlResolver = Nothing
90:       xmldocLoaded.LoadXml(xmlstr)
100:      xnodelistLoaded = xmldocLoaded.GetElementsByTagName("Data")

110:      If Not xnodelistLoaded Is Nothing Then
120:          If xnodelistLoaded.Count > 0 Then
130:              xnodeLoaded = xnodelistLoaded.Item(0).ChildNodes.Item(0).ChildNodes(0)
                  ' TrialReg
140:              If Not (xnodeLoaded Is Nothing) Then strRet = xnodeLoaded.Value
150:              ReadLicenseXML = strRet
160:              xnodeLoaded = xnodelistLoaded.Item(0).ChildNodes.Item(1).ChildNodes(0)
                  ' LicensedKey
170:              If Not (xnodeLoaded Is Nothing) Then
180:                  strLicensedKey = xnodeLoaded.Value

190:                  If Right(strLicensedKey, 2) = "EL" Or Right(strLicensedKey, 2) = "DX" Then
200:                      If Right(strLicensedKey, 2) = "DX" Then
210:                          IsExtendedTrial = True
220:                      End If
230:                      IsEnterpriseLicense = True
240:                  Else
250:                      IsExtendedTrial = False
260:                      IsEnterpriseLicense = False
270:                  End If
280:              End If
290:              xnodeLoaded = xnodelistLoaded.Item(0).ChildNodes.Item(2).ChildNodes(0)
                  ' RegisteredEmail
300:              If Not (xnodeLoaded Is Nothing) Then strRegisteredEmail = xnodeLoaded.Value
310:              On Error Resume Next
320:              xnodeLoaded = xnodelistLoaded.Item(0).ChildNodes.Item(3).ChildNodes(0)
                  ' Date Activated
330:              If Not (xnodeLoaded Is Nothing) Then strDateActivated = xnodeLoaded.Value
340:          End If
350:      End If
360:      xmldocLoaded = Nothing
370:      xnodelistLoaded = Nothing
380:      xnodeLoaded = Nothing
390:      Exit Function
' Errors raised before the switch to Resume Next, such as a missing first, second or third child,
' are reported here. The function then returns without a value.
EH:
400:      Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.ReadLicenseXML")

    End Function

    ''' <summary>
    ''' Builds tblReg/Data with the children license, key, user and dateactivated, in that fixed
    ''' order, because ReadLicenseXML reads them by position. A non-empty key also updates the
    ''' license-type flags. The resulting InnerXml is passed to WriteRegLicense.
    ''' </summary>
    Public Function WriteLicenseXML(ByVal strTrialReg As String) As String
        On Error GoTo EH
10:       Dim xnodeCreated As System.Xml.XmlNode
20:       Dim xnodeaddCreated As System.Xml.XmlNode
30:       Dim xmldocCreated As System.Xml.XmlDocument
40:       Dim xElemCreated As System.Xml.XmlElement
50:       xmldocCreated = New System.Xml.XmlDocument

60:       xElemCreated = xmldocCreated.CreateElement("tblReg")
70:       xnodeCreated = xElemCreated.AppendChild(xmldocCreated.CreateElement("Data"))
80:       xnodeaddCreated = xnodeCreated.AppendChild(xmldocCreated.CreateElement("license"))
90:       xnodeaddCreated.InnerText = strTrialReg
100:      xnodeaddCreated = xnodeCreated.AppendChild(xmldocCreated.CreateElement("key"))
110:      xnodeaddCreated.InnerText = strLicensedKey
120:      If strLicensedKey <> "" Then
130:          If Right(strLicensedKey, 2) = "EL" Or Right(strLicensedKey, 2) = "DX" Then
140:              If Right(strLicensedKey, 2) = "DX" Then
150:                  IsExtendedTrial = True
160:              End If
170:              IsEnterpriseLicense = True
180:          Else
190:              IsExtendedTrial = False
200:              IsEnterpriseLicense = False
210:          End If
220:      End If
230:      xnodeaddCreated = xnodeCreated.AppendChild(xmldocCreated.CreateElement("user"))
240:      xnodeaddCreated.InnerText = strRegisteredEmail
250:      xnodeaddCreated = xnodeCreated.AppendChild(xmldocCreated.CreateElement("dateactivated"))
260:      xnodeaddCreated.InnerText = strDateActivated
270:      xmldocCreated.AppendChild(xElemCreated)
280:      WriteRegLicense(xmldocCreated.InnerXml)
290:      xmldocCreated = Nothing
300:      xElemCreated = Nothing
310:      xnodeCreated = Nothing
320:      xnodeaddCreated = Nothing
330:      Exit Function
EH:
340:      Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.WriteLicenseXML")
    End Function

    ''' <summary>
    ''' Builds a dated registration text and stores it. A normal trial is dated from the install
    ''' folder's creation date, and an extended trial key is dated from today.
    ''' fncGetTrialDaysRemaining counts remaining days from that date.
    ''' </summary>
    Public Function subMarkItem(Optional ByVal blnExtendedTrialKey As Boolean = False) As String
        On Error GoTo EH
10:       Dim strTrialReg As String
20:       If Not blnExtendedTrialKey Then
30:           strTrialReg = fncBuildRegText(fncGetUniqueString(), CDate(fncISODate(GetInstallationFolderCreationDate())))
40:       Else
50:           strTrialReg = fncBuildRegText(fncGetUniqueString(), CDate(fncISODate(Now())))
60:       End If
70:       subMarkItem = WriteLicenseXML(strTrialReg)
80:       Exit Function
EH:
90:       Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.TagItem")
    End Function
    ''' <summary>
    ''' Concatenates the product name, a fixed marker, the unique string and, when present, the ISO
    ''' date. The default date lies in year 1, so the year check leaves the date off. That undated
    ''' form is what fncGetTrialDaysRemaining treats as registered and reports as -1.
    ''' </summary>
    Public Function fncBuildRegText(ByVal strUniqueString As String, _
            Optional ByVal dteDate As Date = #12:00:00 AM#) As String
10:       On Error Resume Next
20:       Dim strState As String

30:       strState = "OSS.v2O20032007;" & strUniqueString & ";"
40:       If Year(dteDate) > 1950 Then
50:           strState = strState & fncISODate(CDate(dteDate))
60:       End If
70:       strState = "OLAP Statistics and Reporting for SharePoint" & strState

80:       fncBuildRegText = strState
90:       Err.Clear()
100:      Exit Function
EH:
110:      Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.Initialize")
    End Function

    ''' <summary>
    ''' Returns the creation time of the folder that holds the executable. If that lookup fails, the
    ''' function returns the default Date value.
    ''' </summary>
    Public Function GetInstallationFolderCreationDate() As Date
        On Error Resume Next
        Dim di As System.IO.DirectoryInfo
        di = My.Computer.FileSystem.GetDirectoryInfo(Application.StartupPath)
        If Not di Is Nothing Then
            GetInstallationFolderCreationDate = di.CreationTime()
        End If
        Err.Clear()
    End Function

    ''' <summary>
    ''' Formats the install folder's timestamp as text, so the result stays the same across calls on
    ''' one installation.
    ''' </summary>
    Public Function fncGetUniqueString() As String
        fncGetUniqueString = Format(GetInstallationFolderCreationDate, "YYYY-MM-DD hh:mm")
    End Function

    ''' <summary>
    ''' Records today as the activation date. It then stores either the undated registration text,
    ''' which is the registered form, or, for an extended trial key, a text dated today through
    ''' subMarkItem.
    ''' </summary>
    Public Function SaveLicenseToSettingsFile(Optional ByVal blnExtendedTrialKey As Boolean = False) As Boolean
        On Error GoTo EH
        Dim strOptionText As String
        strDateActivated = fncISODate(Now())
        If Not blnExtendedTrialKey Then
            strOptionText = fncBuildRegText(fncGetUniqueString())
            WriteLicenseXML(strOptionText)
        Else
            subMarkItem(blnExtendedTrialKey)
        End If
        Exit Function
EH:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.SaveLicenseToSettings")
    End Function

    ''' <summary>
    ''' Shows the license dialog modally. The result is whatever blnRegistered holds after the
    ''' dialog closes, so the dialog is what sets it.
    ''' </summary>
    Public Function fncRegisterNow() As Boolean
        On Error GoTo EH
        fLicense.ShowDialog()

        fncRegisterNow = blnRegistered

        Exit Function
EH:
        fncRegisterNow = False
        Err.Clear()
    End Function


    ''' <summary>
    ''' Resets the flags and then maps the day count. -1 means registered; 0 means the trial ended;
    ''' any positive count means evaluation, for example 12 gives blnEval and access. Any other
    ''' result reaches the registration dialog, and access then follows the dialog's outcome.
    ''' </summary>
    Public Function subGetLicense() As Boolean
        On Error GoTo EH

        Dim blnAllowAccess As Boolean
        Dim msg2user As String
        Dim blnTrialEnded As Boolean
        blnAllowAccess = False
        ' This call must come first so that the day count parses the current registry contents. On
        ' first run, it writes a new trial record.
        ReadLicense()
        blnRegistered = False
        blnEval = False
        blnTrialEnded = False
        intRemainingdays = fncGetTrialDaysRemaining()

        msg2user = LNGUNREG & " " & Application.ProductName

        Select Case intRemainingdays

            Case Is = -1
                blnRegistered = True
                blnAllowAccess = True
            Case Is = 0
                msg2user = msg2user & vbNewLine & LNGTRIALENDED

                blnTrialEnded = True
                blnEval = False
            Case Is > 0
                blnEval = True
                blnAllowAccess = True
        End Select

        If Not blnRegistered Then
            If Not blnEval Then
                blnEval = fncRegisterNow()
                If Not blnEval And blnTrialEnded Then blnAllowAccess = False
                blnAllowAccess = blnEval
            End If
        End If
        subGetLicense = blnAllowAccess
        Exit Function
EH:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.LoadLicense")
    End Function
    ''' <summary>
    ''' Returns -1 when the stored text equals the undated text. Otherwise it rebuilds dated texts
    ''' for today and each earlier day back to dayck days. With dayck 30 and a record dated 10 days
    ''' ago, the match comes at i = 10, which gives 20 remaining. If nothing matches, the loop
    ''' leaves i at dayck + 1, which gives 0.
    ''' </summary>
    Public Function fncGetTrialDaysRemaining() As Integer
        On Error GoTo EH
        Dim sDate As String
        Dim sLic As String
        Dim iRet As Integer
        sLic = ReadLicenseXML()
        Dim dayck As Integer
        ' trial only 15 days
        If LCase(strRegisteredEmail) = "demo@peldenor.net" Then
            ' The 15-day window applies only to one specific registered email address; all others
            ' get 30 days.
            dayck = 15
        Else
            dayck = 30
        End If

        sDate = fncGetUniqueString()

        Dim sLic2 As String
        sLic2 = fncBuildRegText(sDate)

        ' Both sides are trimmed, so surrounding whitespace in the stored text does not break the
        ' registered match.
        If Trim(sLic2) <> Trim(sLic) Then
            Dim i As Integer

            Dim sTst As String

            For i = 0 To dayck

                'use current
                sTst = fncBuildRegText(sDate, DateAdd("d", -i, Now))
                'subtract 1 day
                If sTst = sLic Then Exit For
            Next i

            ' A match at exactly i = dayck also yields 0 days, the same as no match at all.
            If i = dayck + 1 Then
                iRet = 0
            Else

                iRet = dayck - i
            End If

        Else

            iRet = -1
        End If
        Return iRet
EH:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.Apply")
    End Function

    ''' <summary>
    ''' Reads the encrypted value from the current-user registry. When the value is empty or
    ''' missing, subMarkItem creates a trial record, and WriteRegLicense then fills strLicenseXML.
    ''' Otherwise the stored value is decrypted into strLicenseXML.
    ''' </summary>
    Public Sub ReadLicense()
        On Error Resume Next

        strLicenseXML = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "linfo", "")
        If strLicenseXML = "" Then
            subMarkItem()
        Else
            strLicenseXML = modEncrypt.fncDecrypt(strLicenseXML)
        End If
        Err.Clear()

        Exit Sub
EH:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "ReadLicense")
    End Sub

    ''' <summary>
    ''' Caches the plain XML before encrypting and storing it, so later parsing sees the new data
    ''' without rereading the registry.
    ''' </summary>
    Public Sub WriteRegLicense(ByVal strXML As String)
        On Error Resume Next

        strLicenseXML = strXML

        WriteToRegistry(Microsoft.Win32.RegistryHive.CurrentUser, "Software\PeldeNor\OSS", "linfo", fncEncrypt(strXML))

        Err.Clear()

        Exit Sub
EH:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "WriteRegLicense")
    End Sub

    ''' <summary>
    ''' Returns True while the current time is on or before the fixed end date.
    ''' </summary>
    Public Function IsBetaTestingDays() As Boolean
        On Error Resume Next
        Dim dtmBegin As New DateTime
        Dim dtmEnd As New DateTime

        dtmBegin = DateSerial(2010, 8, 1)
        dtmEnd = DateSerial(2010, 10, 30)
        If Now() <= dtmEnd Then

            IsBetaTestingDays = True
        Else

            IsBetaTestingDays = False
        End If

        Err.Clear()
    End Function

    ''' <summary>
    ''' Asks the user about a newer release. On Yes, Process.Start opens the download page with the
    ''' system's default handler.
    ''' </summary>
    Public Sub DownloadNewVersion()
        On Error Resume Next

        Dim iRet As MsgBoxResult
        iRet = MsgBox("This is a beta release and has already expired!" & vbNewLine & "Do you want to download a newer version from peldenor.net?" & vbNewLine, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "OLAP Statistics and Reporting for SharePoint")
        If iRet = vbYes Then
            Process.Start("http://www.peldenor.net/OLAPStatisticsSP/", "")
        End If

        Err.Clear()
    End Sub

End Module
