''' <summary>
''' Named only by frmMain.SubEnd, which releases it on exit; nothing shows it.
''' </summary>
Public Class frmReportName
    Inherits System.Windows.Forms.Form
End Class
