Public Class frmAdminPass

    ''' <summary>
    ''' A wrong password only shows a warning and leaves the dialog open, so the user can retry as
    ''' often as needed.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Leading and trailing spaces typed on the soft keyboard are ignored before comparing.
        If txtPassword.Text.Trim = g_AppSettings.AdminPassword Then
            ' Setting DialogResult closes a dialog shown with ShowDialog and returns OK to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show("Wrong password.")
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub frmAdminPass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Up Then
            'This is the line to get the Up arrow key.
        End If
        If e.KeyCode = Keys.Down Then
            'This is the line to get the Down arrow key.
        End If
        If e.KeyCode = Keys.Left Then
            'This is the line to get the Left arrow key
        End If
        If e.KeyCode = Keys.Right Then
            'This is the line to get the Right arrow key
        End If
        If e.KeyCode = Keys.Enter Then
            'This is the line to get the Enter key
        End If
    End Sub

    Private Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        ' Shows the on-screen keyboard whenever the password box takes focus.
        Me.InputPanel3.Enabled = True
    End Sub

    Private Sub frmAdminPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
