Option Strict Off
Option Explicit On

''' <summary>
''' Holds the user-facing message texts in one place so that forms and modules refer to the same
''' wording.
''' </summary>
Module modLanguages
    Public Const CONST_INVALID_FOLDER As String = "Invalid Folder"
    Public Const CONST_CLICK_PLUS_TO_ADD_FOLDER As String = "Click the plus (+) button to add the selected folder"
    Public Const CONST_CLICK_PLUS_TO_ADD_MAILBOX As String = "Click the plus (+) button to add the selected mailbox"
    Public Const CONST_DIALOG_SELECT_MAILBOX As String = "Select an exchange mailbox to monitor"
    ''' <summary>
    ''' [LF] is a literal token inside the text and is displayed exactly as written unless a caller
    ''' replaces it.
    ''' </summary>
    Public Const CONST_LICENSE_TRAIL_DAYS_LEFT As String = "You have [LF] days left to evaluate the product."
    Public Const CONST_CHECK_PERMISSION As String = "Not adequate permission over the folder/items!"
    Public Const CONST_OUTLOOK2003_NEEDED As String = "Outlook 2003 or later required to use this application!"

    ''' <summary>
    ''' These three constants have no As clause, so they take the String type of their literal
    ''' values.
    ''' </summary>
    Public Const CONST_ERROR_RUNNING_EXE = "Exception occured when running the file"
    ''' <summary>
    ''' This caption and CONST_HIDE_REPORT form a pair for a button that toggles the report view.
    ''' </summary>
    Public Const CONST_VIEW_REPORT = "View Report"
    Public Const CONST_HIDE_REPORT = "Hide Report"

    ''' <summary>
    ''' This text and the one below it are the explanatory paragraphs shown with an exception
    ''' report.
    ''' </summary>
    Public Const CONST_EXCEPTION_DESCRIPTION As String = "An unknown exception has occured. A report on the exception has been generated. It is highly recommended that you send this report to us to help diagnose the exception."
    Public Const CONST_EXCEPTION_DESCRIPTION_2 As String = "The information contained in this report is taken from this application for quality control only, not for marketing purposes or for monitoring individual users or machines. You can opt to view the detail of the report by clicking 'View Report' button."
    Public Const CONST_EXCEPTION_LEARN As String = "To learn more about the error reporting,"
    Public Const CONST_SEND_DIRECTLY As String = "Send directly"
    Public Const CONST_OPEN_EMAIL As String = "Open Email"
    ''' <summary>
    ''' subGetLicense joins this text with Application.ProductName to start its notice to the user.
    ''' </summary>
    Public Const LNGUNREG As String = "Unregistered version!"
    ''' <summary>
    ''' subGetLicense appends this text on a new line when the trial day count comes out as zero.
    ''' </summary>
    Public Const LNGTRIALENDED As String = "The trial period has lapsed! You need to register to use this application further!"
    Public Const CONST_TEMPORARY_LICENSE_ALREADY_USED = "Sorry, the temporary license has already been used!"

End Module
