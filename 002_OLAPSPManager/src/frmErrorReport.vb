''' <summary>
''' Shown by subGlobalErrorHandler with the build and the report of a handled exception.
''' </summary>
Public Class frmErrorReport

    ''' <summary>
    ''' The report box starts hidden, so the toggle button begins with the "view" caption to match
    ''' that state.
    ''' </summary>
    Private Sub frmErrorReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDescription.Text = CONST_EXCEPTION_DESCRIPTION & vbNewLine & vbNewLine & CONST_EXCEPTION_DESCRIPTION_2
        cmdOpenEmail.Text = CONST_OPEN_EMAIL
        cmdViewReport.Text = CONST_VIEW_REPORT
        txtReport.Visible = False
    End Sub

    Private Sub cmdViewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewReport.Click
        ' The caption is set from the new visibility: a shown report offers "hide", a hidden one
        ' offers "view".
        txtReport.Visible = Not txtReport.Visible
        If txtReport.Visible Then
            cmdViewReport.Text = CONST_HIDE_REPORT
        Else
            cmdViewReport.Text = CONST_VIEW_REPORT
        End If
    End Sub

    Private Sub cmdOpenEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenEmail.Click
        ' The report text is passed even while its box is hidden.
        subOpenEmail(txtReport.Text)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
