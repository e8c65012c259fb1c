' Stand-in for Microsoft Outlook, a host program that can't run here. modErrorHandling reaches it
' through CreateObject("Outlook.Application") to mail an error report; this plain stand-in keeps
' the mail item's To, Subject and Body and shows them in a window when it is displayed.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Outlook

    <ProgId("Outlook.Application")>
    Public Class Application

        Public ReadOnly Property Version As String
            Get
                Return "stand-in"
            End Get
        End Property

        Public Function CreateItem(ByVal intItemType As Integer) As MailItem
            Return New MailItem
        End Function
    End Class

    Public Class MailItem
        Public [To] As String
        Public Subject As String
        Public Body As String

        Public Sub Save()
        End Sub

        Public Sub Display()
            Dim frmMail As New Form With {.Text = Subject, .Width = 600, .Height = 400}
            frmMail.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                                 .ScrollBars = ScrollBars.Vertical, .Name = "txtMail",
                                 .Text = "To: " & [To] & vbCrLf & "Subject: " & Subject & vbCrLf & vbCrLf & Body})
            frmMail.Show()
        End Sub
    End Class

End Namespace
