''' <summary>
''' Models an on-screen keypad's text field and paints it. The field keeps a selection as a start
''' index and a length, paints the text with the selection highlighted and a caret line while
''' Active, and changes the text only through the keypress methods. PreviewKeypress inserts a
''' character and leaves it selected, so a later PreviewKeypress replaces it, while AcceptKeypress
''' commits it by moving the caret past it. ImmediateKeypress inserts a character and moves the
''' caret past it at once, and DeleteKeypress removes the selection or the character before the
''' caret. The Text setter pulls the selection back inside the new text. A click raises BeginEntry.
''' </summary>
Public Class KeypadTextbox

#Region " Variables "

    Private m_blnNumeric As Boolean
    Private m_intMaxLength As Int32 = 32767

    ''' <summary>
    ''' The selection start is a character index into Text; a length of 0 means there is only a
    ''' caret.
    ''' </summary>
    Private m_intSelectionStart As Int32
    Private m_intSelectionLength As Int32

    Private m_blnActive As Boolean

#End Region

#Region " Events "

    Public Event BeginEntry(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Properties "

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            ' The clamping keeps the Substring calls in OnPaint and the keypress methods within
            ' range after the text shrinks. For example, with text "12345", start 4 and length 1,
            ' setting "12" gives start 2 and length 2 - 2 = 0.
            If m_intSelectionStart > Value.Length Then
                m_intSelectionStart = Value.Length
            End If
            If (m_intSelectionStart + m_intSelectionLength) > Value.Length Then
                m_intSelectionLength = Value.Length - m_intSelectionStart
            End If
            MyBase.Text = Value
            Invalidate()
        End Set
    End Property

    Public Property Numeric() As Boolean
        Get
            Return m_blnNumeric
        End Get
        Set(ByVal Value As Boolean)
            m_blnNumeric = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(32767)> Public Property MaxLength() As Int32
        Get
            Return m_intMaxLength
        End Get
        Set(ByVal Value As Int32)
            m_intMaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given. OnPaint's Substring calls need start + length to be no more
    ''' than Text.Length while Active.
    ''' </summary>
    Public Property SelectionStart() As Int32
        Get
            Return m_intSelectionStart
        End Get
        Set(ByVal Value As Int32)
            m_intSelectionStart = Value
            Invalidate()
        End Set
    End Property

    Public Property SelectionLength() As Int32
        Get
            Return m_intSelectionLength
        End Get
        Set(ByVal Value As Int32)
            m_intSelectionLength = Value
            Invalidate()
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return m_blnActive
        End Get
        Set(ByVal Value As Boolean)
            m_blnActive = Value
            Invalidate()
        End Set
    End Property

#End Region

#Region " Events "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim sngLeft As Single
        Dim sngSelectionLeft As Single

        Dim szPart As SizeF

        Dim strPart As String

        e.Graphics.Clear(Me.BackColor)

        Using pen As New Pen(ForeColor)
            e.Graphics.DrawRectangle(pen, 0, 0, ClientRectangle.Width - 1, ClientRectangle.Height - 1)
        End Using

        Using oFontBrush As New SolidBrush(ForeColor), _
                oSelectionFontBrush As New SolidBrush(SystemColors.HighlightText), _
                oSelectionBrush As New SolidBrush(SystemColors.Highlight), _
                pen As New Pen(Color.Black)

            ' Clipping to the area inside the border stops long text from painting over the frame.
            e.Graphics.SetClip(New Rectangle(1, 1, ClientRectangle.Width - 2, ClientRectangle.Height - 2))

            sngLeft = 1

            ' The text is painted in three parts (before, inside and after the selection), left to
            ' right. Each part's measured width moves sngLeft along, and the middle part is drawn
            ' over a highlight rectangle.
            If m_blnActive Then

                strPart = Me.Text.Substring(0, m_intSelectionStart)

                If strPart.Length > 0 Then
                    szPart = e.Graphics.MeasureString(strPart, Me.Font)
                    e.Graphics.DrawString(strPart, Me.Font, oFontBrush, sngLeft, 1)
                    sngLeft += szPart.Width
                End If

                ' The caret line is drawn at the left edge of the selection, before any selected
                ' text.
                sngSelectionLeft = sngLeft

                strPart = Me.Text.Substring(Me.m_intSelectionStart, Me.m_intSelectionLength)

                If strPart.Length > 0 Then
                    szPart = e.Graphics.MeasureString(strPart, Me.Font)
                    e.Graphics.FillRectangle(oSelectionBrush, sngLeft, 1, szPart.Width, szPart.Height)
                    e.Graphics.DrawString(strPart, Me.Font, oSelectionFontBrush, sngLeft, 1)
                    sngLeft += szPart.Width
                End If

                strPart = Me.Text.Substring(Me.m_intSelectionStart + Me.m_intSelectionLength)

                If strPart.Length > 0 Then
                    szPart = e.Graphics.MeasureString(strPart, Me.Font)
                    e.Graphics.DrawString(strPart, Me.Font, oFontBrush, sngLeft, 1)
                    sngLeft += szPart.Width
                End If

                ' The caret height comes from measuring a space, so the caret has line height even
                ' when Text is empty.
                szPart = e.Graphics.MeasureString(" ", Me.Font)
                e.Graphics.DrawLine(pen, sngSelectionLeft, 1, sngSelectionLeft, szPart.Height)

            Else

                ' While inactive, the plain text is drawn with no highlight or caret.
                If Me.Text.Length > 0 Then
                    e.Graphics.DrawString(Me.Text, Me.Font, oFontBrush, sngLeft, 1)
                End If

            End If

        End Using

    End Sub

    ''' <summary>
    ''' A click only raises BeginEntry; handlers of that event decide what entry means.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)

        RaiseEvent BeginEntry(Me, EventArgs.Empty)

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Start and length are stored without checks against the current Text.
    ''' </summary>
    Public Overloads Sub [Select](ByVal intSelectionStart As Int32, ByVal intSelectionLength As Int32)

        m_intSelectionStart = intSelectionStart
        m_intSelectionLength = intSelectionLength
        Invalidate()

    End Sub

    Public Sub SelectAll()

        m_intSelectionStart = 0
        m_intSelectionLength = Me.Text.Length
        Invalidate()

    End Sub

    Public Sub PreviewKeypress(ByVal cCharacter As Char)

        Dim strPreSelection As String
        Dim strPostSelection As String

        ' Both branches split Text into the part before the selection and the part after it. When
        ' the start is 0, Substring(length) equals Substring(start + length).
        If Me.m_intSelectionStart = 0 Then
            strPreSelection = ""
            If Me.m_intSelectionLength = 0 Then
                strPostSelection = Me.Text
            Else
                strPostSelection = Me.Text.Substring(Me.m_intSelectionLength)
            End If
        Else
            strPreSelection = Me.Text.Substring(0, m_intSelectionStart)
            strPostSelection = Me.Text.Substring(Me.m_intSelectionStart + Me.m_intSelectionLength)
        End If

        ' The selection is set before Text, so the setter's clamp sees the new selection; a length
        ' of 1 always fits because the new text contains the inserted character. For example, "12"
        ' with the caret at 1 and 'a' becomes "1a2" with 'a' selected, and a following 'b' gives
        ' "1b2".
        m_intSelectionStart = strPreSelection.Length
        m_intSelectionLength = 1

        Me.Text = strPreSelection & cCharacter & strPostSelection

        Invalidate()

    End Sub

    Public Sub AcceptKeypress()

        ' Collapses the selection to a caret at its end, which commits a previewed character. For
        ' example, "1a2" with start 1 and length 1 becomes a caret at 2.
        m_intSelectionStart = m_intSelectionStart + m_intSelectionLength
        m_intSelectionLength = 0

        Invalidate()

    End Sub

    Public Sub ImmediateKeypress(ByVal cCharacter As Char)

        Dim strPreSelection As String
        Dim strPostSelection As String

        If Me.m_intSelectionStart = 0 Then
            strPreSelection = ""
            If Me.m_intSelectionLength = 0 Then
                strPostSelection = Me.Text
            Else
                strPostSelection = Me.Text.Substring(Me.m_intSelectionLength)
            End If
        Else
            strPreSelection = Me.Text.Substring(0, m_intSelectionStart)
            strPostSelection = Me.Text.Substring(Me.m_intSelectionStart + Me.m_intSelectionLength)
        End If

        ' The caret goes right after the inserted character, with no selection. For example, "12"
        ' with the caret at 1 and 'a' gives "1a2" with the caret at 2.
        m_intSelectionStart = strPreSelection.Length + 1
        m_intSelectionLength = 0

        Me.Text = strPreSelection & cCharacter & strPostSelection

        Invalidate()

    End Sub

    Public Sub DeleteKeypress()

        Dim strPreSelection As String
        Dim strPostSelection As String

        If Me.m_intSelectionStart = 0 Then
            strPreSelection = ""
            If Me.m_intSelectionLength = 0 Then
                strPostSelection = Me.Text
            Else
                strPostSelection = Me.Text.Substring(Me.m_intSelectionLength)
            End If
        Else
            strPreSelection = Me.Text.Substring(0, m_intSelectionStart)
            strPostSelection = Me.Text.Substring(Me.m_intSelectionStart + Me.m_intSelectionLength)
        End If

        ' A non-empty selection is removed; otherwise the character before the caret is removed.
        ' With the caret at 0 and nothing selected, Text is left unchanged. For example, "123"
        ' with the caret at 2 gives "13" with the caret at 1.
        If Me.m_intSelectionLength > 0 Then

            m_intSelectionStart = strPreSelection.Length
            m_intSelectionLength = 0

            Me.Text = strPreSelection & strPostSelection

        ElseIf strPreSelection.Length > 0 Then

            m_intSelectionStart = strPreSelection.Length - 1
            m_intSelectionLength = 0

            Me.Text = strPreSelection.Substring(0, strPreSelection.Length - 1) & _
                                         strPostSelection

        End If

        Invalidate()

    End Sub

#End Region

End Class
