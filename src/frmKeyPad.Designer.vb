<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeyPad
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ucKeypad = New Valtatia.FireEmergencyMobility.Keypad
        Me.ucKeypadTextbox = New Valtatia.FireEmergencyMobility.KeypadTextbox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ucKeypad
        '
        Me.ucKeypad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        Me.ucKeypad.Location = New System.Drawing.Point(3, 64)
        Me.ucKeypad.Name = "ucKeypad"
        Me.ucKeypad.Size = New System.Drawing.Size(234, 227)
        Me.ucKeypad.TabIndex = 0
        '
        'ucKeypadTextbox
        '
        Me.ucKeypadTextbox.Location = New System.Drawing.Point(3, 33)
        Me.ucKeypadTextbox.Name = "ucKeypadTextbox"
        Me.ucKeypadTextbox.Size = New System.Drawing.Size(234, 25)
        Me.ucKeypadTextbox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 20)
        Me.Label1.Text = "Please enter value:"
        '
        'frmKeyPad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ucKeypadTextbox)
        Me.Controls.Add(Me.ucKeypad)
        Me.Name = "frmKeyPad"
        Me.Text = "frmKeyPad"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucKeypad As Valtatia.FireEmergencyMobility.Keypad
    Friend WithEvents ucKeypadTextbox As Valtatia.FireEmergencyMobility.KeypadTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
