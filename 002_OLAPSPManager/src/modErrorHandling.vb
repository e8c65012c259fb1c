Option Strict Off
Option Explicit On

''' <summary>
''' The shared Outlook object oua is used by subGetOutlook, OutlookVersion and subOpenEmail.
''' subGetOutlook assigns it only while it is Nothing, so the first successful attach is reused for
''' the rest of the run.
''' </summary>
Module modErrorHandling

    ''' <summary>
    ''' subGetOutlook sets this to a text describing what it is attempting. It is public so that
    ''' other code can read which stage was reached.
    ''' </summary>
    Public strErrorMessage As String
    ''' <summary>
    ''' This late-bound Outlook Application object stays Nothing until subGetOutlook attaches to or
    ''' starts Outlook.
    ''' </summary>
    Private oua As Object

    ''' <summary>
    ''' Builds a plain-text report from the error data the caller captured (Err.Description,
    ''' Err.Number, Erl() and a routine label) and shows it modally in frmErrorReport. If anything
    ''' fails inside the handler, control jumps to EH, which clears the error and exits, so
    ''' reporting an error never raises a second one.
    ''' </summary>
    Public Sub subGlobalErrorHandler(ByVal strErrorDescription As String, ByVal intErrorNumber As Long, ByVal intErrorLine As Integer, ByVal strSubRoutine As String)
        ' Read before On Error GoTo, which clears the caller's error.
        Dim strSource As String = Err.Source
        On Error GoTo EH
        Err.Clear()

        Dim strMessage As String
        ' OutlookVersion leaves the version blank when subGetOutlook has not attached to Outlook
        ' yet.
        strMessage = "In Outlook version: " & OutlookVersion()
        strMessage = strMessage & vbNewLine & "At Line: " & CStr(intErrorLine)
        strMessage = strMessage & vbNewLine & "In Function: " & strSubRoutine
        strMessage = strMessage & vbNewLine & "Source: " & strSource
        strMessage = strMessage & vbNewLine & "Exception Number: " & CStr(intErrorNumber)
        strMessage = strMessage & vbNewLine & "Exception Description: " & strErrorDescription
        ' The two trailing line breaks leave room after the report text in the text box.
        strMessage = strMessage & vbNewLine & "OS:" & My.Computer.Info.OSVersion & " (" & My.Computer.Info.OSPlatform & ")" & vbNewLine & vbNewLine

        With frmErrorReport
            .lblBuild.Text = "Build " & fncAppVersion()
            .txtReport.Text = strMessage
            ' ShowDialog blocks until the user closes the report form.
            .ShowDialog()
        End With

ExitHandler:
        Exit Sub

EH:
        Err.Clear()
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Prepares a mail item with the report as its body and shows it to the user. Save followed by
    ''' Display keeps a stored copy and leaves sending to the user. Because of Resume Next, any
    ''' failing step is skipped, and the single Err check afterwards reports all of them at once.
    ''' </summary>
    Public Sub subOpenEmail(ByVal strToSend As String)
        On Error Resume Next
        Dim oMail As Object
        subGetOutlook()

        If Not oua Is Nothing Then
            ' CreateItem(0) yields the item that is filled in below as a mail message with To,
            ' Subject and Body.
            oMail = oua.CreateItem(0)
            With oMail
                .To = "errors@peldenor.net"
                .Subject = "Exception: OLAP Statistics and Reporting for SharePoint " & fncAppVersion()
                .Body = strToSend
                .Save()
                .Display()
            End With

            oMail = Nothing

            If Err.Number <> 0 Then
                MsgBox("Failed to send error email using MS Outlook!", MsgBoxStyle.Critical, "OLAP Statistics and Reporting for SharePoint")
            End If
        End If
        oMail = Nothing
    End Sub

    Function fncAppVersion() As String
        fncAppVersion = Application.ProductVersion()
    End Function

    ''' <summary>
    ''' Reads the late-bound version property of the attached Outlook, or returns a blank text when
    ''' nothing is attached.
    ''' </summary>
    Function OutlookVersion() As String
        Dim strRet As String
        strRet = ""
        If Not oua Is Nothing Then
            strRet = oua.version
        End If
        Return strRet
    End Function

    ''' <summary>
    ''' Tries GetObject first to reuse a running Outlook. It then tries the versioned ProgIDs from
    ''' newest to oldest, and finally the version-independent one. With Resume Next, a failed
    ''' attempt leaves oua as Nothing, so the next attempt runs. The user is prompted only when
    ''' every attempt fails.
    ''' </summary>
    Sub subGetOutlook()
        On Error Resume Next
991:
        Dim strDefExp As String
        Dim Fld As Object
        strErrorMessage = "Attempting to start MS Outlook 2000 or later"
992:
        ' The explorer step after this block runs even when oua was already set. It opens an
        ' explorer on a default folder when Outlook has none, then activates the first one.
        If oua Is Nothing Then
1000:
            oua = GetObject(, ("Outlook.Application"))
1030:
            If oua Is Nothing Then
                oua = CreateObject("Outlook.Application.12")
1035:
                If oua Is Nothing Then
1040:
                    oua = CreateObject("Outlook.Application.11")
1050:
                    If oua Is Nothing Then
1060:
                        oua = CreateObject("Outlook.Application.10")
1070:
                        If oua Is Nothing Then
1080:
                            oua = CreateObject("Outlook.Application.9")
                            If oua Is Nothing Then
1090:
                                oua = CreateObject("Outlook.Application")
                                If oua Is Nothing Then
                                    MsgBox("Please start Outlook manually before you execute this application!")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

1130:   If Not oua Is Nothing Then
1210:       If oua.ActiveExplorer Is Nothing Then
1220:           If oua.Explorers.Count = 0 Then
1230:               oua.Explorers.Add(oua.GetNamespace("MAPI").GetDefaultFolder(6))
                End If
1250:           oua.Explorers.Item(1).Activate()
            End If
1280:       Err.Clear()
        End If
    End Sub

End Module
