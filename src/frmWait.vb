''' <summary>
''' Form whose status label shows the text passed in, when one is passed.
''' </summary>
Public Class frmWait

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal strMessage As String)
        MyBase.New()
        InitializeComponent()
        lblStatus.Text = strMessage
    End Sub

End Class
