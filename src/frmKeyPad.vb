''' <summary>
''' Hosts a keypad control; on load it registers the form's keypad textbox and makes it the keypad's
''' current input.
''' </summary>
Public Class frmKeyPad

    Private Sub frmKeyPad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ucKeypad.RegisterTextbox(ucKeypadTextbox)
        ucKeypad.CurrentInput = ucKeypadTextbox
    End Sub

    Private Sub ucKeypad_Accept() Handles ucKeypad.Accept

    End Sub

    Private Sub ucKeypad_Cancel() Handles ucKeypad.Cancel

    End Sub
End Class
