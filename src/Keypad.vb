''' <summary>
''' A phone keypad of KeypadButtons for KeypadTextbox inputs: 1 to 9 and 0 with their letter
''' groups, delete, accept and cancel. On a numeric input a key types its digit at once; on a text
''' input a key previews the first character of its group, the same key pressed again before the
''' pause previews the next one, and another key or the pause accepts the preview.
''' </summary>
Public Class Keypad
    Inherits UserControl

#Region " Variables "

    ''' <summary>
    ''' How long a previewed character waits for the same key before it is accepted.
    ''' </summary>
    Const MULTITAP_TIMEOUT As Integer = 800 'milliseconds

    Public Event Accept()
    Public Event Cancel()

    ''' <summary>
    ''' The characters each key cycles through on a text input; the last is the key's digit.
    ''' </summary>
    Private ReadOnly m_strGroups() As String = {" 0", ".,-1", "abc2", "def3", "ghi4", "jkl5", "mno6", "pqrs7", "tuv8", "wxyz9"}

    Private ReadOnly m_btnDigits(9) As KeypadButton
    Private WithEvents m_btnDelete As KeypadButton
    Private WithEvents m_btnAccept As KeypadButton
    Private WithEvents m_btnCancel As KeypadButton
    Private WithEvents m_tmrPreview As Timer

    Private m_CurrentInput As KeypadTextbox
    Private m_intPreviewKey As Integer = -1
    Private m_intPreviewIndex As Integer

#End Region

#Region " Properties "

    ''' <summary>
    ''' The input that the keys type into. Setting it accepts any preview, marks the new input
    ''' Active and the old one not, and shows the digit keys as Numeric for a numeric input.
    ''' </summary>
    Public Property CurrentInput() As KeypadTextbox
        Get
            Return m_CurrentInput
        End Get
        Set(ByVal Value As KeypadTextbox)
            AcceptPreview()
            If m_CurrentInput IsNot Nothing Then
                m_CurrentInput.Active = False
            End If
            m_CurrentInput = Value
            If m_CurrentInput IsNot Nothing Then
                m_CurrentInput.Active = True
                For Each btn As KeypadButton In m_btnDigits
                    btn.Numeric = m_CurrentInput.Numeric
                Next
            End If
        End Set
    End Property

#End Region

#Region " Methods "

    Public Sub New()
        Dim intColumnWidth As Integer = 58
        Dim intRowHeight As Integer = 56
        m_tmrPreview = New Timer With {.Interval = MULTITAP_TIMEOUT}

        ' Rows of 1 2 3, 4 5 6, 7 8 9 and 0; the fourth column holds delete, accept and cancel.
        For intDigit As Integer = 0 To 9
            Dim intPosition As Integer = If(intDigit = 0, 10, intDigit - 1)
            m_btnDigits(intDigit) = NewButton(intDigit.ToString(), m_strGroups(intDigit).Substring(0, m_strGroups(intDigit).Length - 1), _
                                              (intPosition Mod 3) * intColumnWidth, (intPosition \ 3) * intRowHeight, intColumnWidth, intRowHeight)
            AddHandler m_btnDigits(intDigit).ButtonClick, AddressOf Digit_ButtonClick
        Next
        m_btnDelete = NewButton("Del", "", 3 * intColumnWidth, 0, intColumnWidth, intRowHeight)
        m_btnAccept = NewButton("OK", "", 3 * intColumnWidth, intRowHeight, intColumnWidth, intRowHeight)
        m_btnCancel = NewButton("Cancel", "", 3 * intColumnWidth, 2 * intRowHeight, intColumnWidth, intRowHeight)
        Me.Size = New Size(234, 227)
    End Sub

    Private Function NewButton(ByVal strTextLarge As String, ByVal strTextSmall As String, ByVal intLeft As Integer, ByVal intTop As Integer, _
                               ByVal intWidth As Integer, ByVal intHeight As Integer) As KeypadButton
        Dim btn As New KeypadButton
        btn.TextLarge = strTextLarge
        btn.TextSmall = strTextSmall
        btn.Bounds = New Rectangle(intLeft, intTop, intWidth, intHeight)
        Me.Controls.Add(btn)
        Return btn
    End Function

    ''' <summary>
    ''' A textbox's BeginEntry (a tap on it) makes it the CurrentInput.
    ''' </summary>
    Public Sub RegisterTextbox(ByVal txtInput As KeypadTextbox)
        AddHandler txtInput.BeginEntry, AddressOf Textbox_BeginEntry
    End Sub

    Private Sub AcceptPreview()
        If m_intPreviewKey >= 0 Then
            m_tmrPreview.Enabled = False
            m_intPreviewKey = -1
            m_CurrentInput.AcceptKeypress()
        End If
    End Sub

    Private Function IsFull() As Boolean
        Return m_CurrentInput.Text.Length - m_CurrentInput.SelectionLength >= m_CurrentInput.MaxLength
    End Function

#End Region

#Region " Events "

    Private Sub Textbox_BeginEntry(ByVal sender As Object, ByVal e As EventArgs)
        CurrentInput = DirectCast(sender, KeypadTextbox)
    End Sub

    Private Sub Digit_ButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        If m_CurrentInput Is Nothing Then Exit Sub
        Dim intDigit As Integer = Array.IndexOf(m_btnDigits, sender)
        Dim strGroup As String = m_strGroups(intDigit)

        If m_CurrentInput.Numeric Then
            If Not IsFull() Then m_CurrentInput.ImmediateKeypress(strGroup.Chars(strGroup.Length - 1))
        ElseIf intDigit = m_intPreviewKey Then
            ' The same key again: the next character of the group replaces the preview.
            m_intPreviewIndex = (m_intPreviewIndex + 1) Mod strGroup.Length
            m_CurrentInput.PreviewKeypress(strGroup.Chars(m_intPreviewIndex))
            m_tmrPreview.Enabled = False
            m_tmrPreview.Enabled = True
        Else
            AcceptPreview()
            If IsFull() Then Exit Sub
            m_intPreviewKey = intDigit
            m_intPreviewIndex = 0
            m_CurrentInput.PreviewKeypress(strGroup.Chars(0))
            m_tmrPreview.Enabled = True
        End If
    End Sub

    Private Sub m_tmrPreview_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_tmrPreview.Tick
        AcceptPreview()
    End Sub

    Private Sub m_btnDelete_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_btnDelete.ButtonClick
        If m_CurrentInput Is Nothing Then Exit Sub
        ' A preview is selected, so deleting removes it.
        m_tmrPreview.Enabled = False
        m_intPreviewKey = -1
        m_CurrentInput.DeleteKeypress()
    End Sub

    Private Sub m_btnAccept_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_btnAccept.ButtonClick
        AcceptPreview()
        RaiseEvent Accept()
    End Sub

    Private Sub m_btnCancel_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_btnCancel.ButtonClick
        AcceptPreview()
        RaiseEvent Cancel()
    End Sub

#End Region

End Class
