' A modal prompt that shows a title and an editable value, and hands the edited text back through
' InputValue. Callers set the title and initial text before showing it, because Load copies them
' into the label and text box. OK and the Enter key store the box's text and close the dialog with
' DialogResult.OK. Cancel closes it and leaves InputValue as it was. The soft input panel turns on
' when the text box gets focus and off when the form closes.
Imports Microsoft.WindowsCE.Forms

Public Class frmInputValue
    Private m_strTitle As String = ""
    Private m_strInputValue As String = ""
#Region "Consstructors"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal strTitle As String)
        MyBase.New()
        InitializeComponent()
        m_strTitle = strTitle
    End Sub
    Public Sub New(ByVal strTitle As String, ByVal strInputValue As String)
        MyBase.New()
        InitializeComponent()
        m_strTitle = strTitle
        m_strInputValue = strInputValue
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Read only in Load, so a title set after the form is shown is not displayed.
    ''' </summary>
    Public Property TitleMsg() As Object
        Get
            Return m_strTitle
        End Get
        Set(ByVal Value As Object)
            m_strTitle = CType(Value, String)
        End Set
    End Property
    Public Property InputValue() As Object
        Get
            Return m_strInputValue
        End Get
        Set(ByVal Value As Object)
            m_strInputValue = CType(Value, String)
        End Set
    End Property
#End Region
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Only this path writes the typed text back, so after Cancel InputValue still holds the
        ' value passed in.
        InputValue = txtInputValue.Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txtInputValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInputValue.GotFocus
        InputPanel3.Enabled = True
    End Sub
    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'frmInput_Load
        lblTitle.Text = m_strTitle
        ' A blank initial value such as "  " is not copied into the box.
        If m_strInputValue.Trim.Length > 0 Then
            txtInputValue.Text = m_strInputValue
            ' Puts the caret after the last character with nothing selected, e.g. "abc" gives
            ' position 3 and length 0.
            txtInputValue.Select(m_strInputValue.Length, 0)
        End If
    End Sub
    Private Sub frmInputValue_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Turns the panel off so it is not left enabled after the dialog closes.
        InputPanel3.Enabled = False
    End Sub
    Private Sub frmInputValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Up Then
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Down Then
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Left Then
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Right Then
        End If
        If e.KeyCode = Keys.Enter Then
            ' Reuses the OK handler; its arguments are ignored, so Nothing is passed.
            btnOk_Click(Nothing, Nothing)
        End If
    End Sub
End Class
