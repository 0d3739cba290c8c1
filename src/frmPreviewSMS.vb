''' <summary>
''' Preview dialog that closes on its Cancel button or the Escape key, and shows picLogo only when
''' strHostName equals one specific host name.
''' </summary>
Public Class frmPreviewSMS

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmPreviewSMS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Escape has the same effect as btnCancel, and other keys do nothing.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPreviewSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any other host name, including an empty one, hides the logo.
        If strHostName <> "www.textgateway.example" Then
            Me.picLogo.Visible = False
        End If
    End Sub
End Class
