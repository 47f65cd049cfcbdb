''' <summary>
''' Shows the terms-of-use rich text file from the folder in gPath when the dialog loads, and closes
''' when OK is clicked.
''' </summary>
Public Class frmDisclaimer

    Private Sub frmDisclaimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        Try
            Me.rtfDisclaimer.LoadFile(gPath & "\TermsOfUse.rtf")
        Catch ex As Exception
            ' Any exception from LoadFile lands here, not only a missing file, and shows this same
            ' message.
            Me.rtfDisclaimer.Text = "Text file 'Terms of Use' not found."
        End Try


    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
