Partial Class KeypadTextbox
    Inherits Control

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'KeypadTextbox
        '
        Me.ResumeLayout(False)

    End Sub

End Class
