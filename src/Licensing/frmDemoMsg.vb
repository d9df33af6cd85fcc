Imports LDT

Namespace Licensing
    ''' <summary>
    ''' The trial terms shown on the first run: Accept goes on with the trial, Decline rejects the terms.
    ''' </summary>
    Public Class frmDemoMsg

        Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Click
            ThisAddIn.RejectedTerms = False
        End Sub

        Private Sub btnDecline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDecline.Click
            ThisAddIn.RejectedTerms = True
        End Sub
    End Class
End Namespace
