''' <summary>
''' Draws a bordered key face with a large caption above an optional small caption, and turns
''' mouse-up events into a rate-limited ButtonClick event. Setting any caption, font or Numeric
''' invalidates the control, so OnPaint redraws everything from the fields. OnPaint centres the two
''' caption rows vertically as one block. MouseUp raises ButtonClick only when at least 100 ms have
''' passed since the last click it raised.
''' </summary>
Public Class KeypadButton
    Inherits Control

#Region " Variables "

    Const WM_LBUTTONDOWN As Integer = &H201
    Const WM_LBUTTONUP As Integer = &H202
    Const WM_LBUTTONDBLCLK As Integer = &H203

    ''' <summary>
    ''' Minimum gap, measured from the last raised ButtonClick, before another mouse-up counts as a
    ''' new click.
    ''' </summary>
    Const MESSAGE_GROUPING_TIMEOUT As Integer = 100 'milliseconds

    Public Event ButtonClick(ByVal sender As Object, ByVal e As EventArgs)

    Private m_strTextLarge As String
    Private m_strTextSmall As String

    Private m_fFontLarge As New Font("Tahoma", 9, FontStyle.Bold)
    Private m_fFontSmall As New Font("Tahoma", 5, FontStyle.Regular)

    Private m_blnNumeric As Boolean

    ''' <summary>
    ''' UTC time of the last raised ButtonClick. It starts at Date.MinValue, so the first mouse-up
    ''' always passes the timeout check.
    ''' </summary>
    Private m_dtLastMessageTime As Date

#End Region

#Region " Properties "

    Public Property TextLarge() As String
        Get
            Return m_strTextLarge
        End Get
        Set(ByVal Value As String)
            m_strTextLarge = Value
            Invalidate()
        End Set
    End Property

    Public Property TextSmall() As String
        Get
            Return m_strTextSmall
        End Get
        Set(ByVal Value As String)
            m_strTextSmall = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue("Tahoma, 9pt, Bold")> Public Property FontLarge() As Font
        Get
            Return m_fFontLarge
        End Get
        Set(ByVal Value As Font)
            m_fFontLarge = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue("Tahoma, 5pt")> Public Property FontSmall() As Font
        Get
            Return m_fFontSmall
        End Get
        Set(ByVal Value As Font)
            m_fFontSmall = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' When True, OnPaint skips the small caption; the space for that row is still reserved.
    ''' </summary>
    Public Property Numeric() As Boolean
        Get
            Return m_blnNumeric
        End Get
        Set(ByVal Value As Boolean)
            m_blnNumeric = Value
            Invalidate()
        End Set
    End Property

#End Region

#Region " Events "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim fRowY As Single
        Dim fSecondRowY As Single

        Dim szFirstRow As SizeF
        Dim szSecondRow As SizeF

        e.Graphics.Clear(Me.BackColor)

        Using pen As New Pen(ForeColor)
            ' Width and height are reduced by one because DrawRectangle draws one pixel past the
            ' given size on the right and bottom.
            e.Graphics.DrawRectangle(pen, 0, 0, ClientRectangle.Width - 1, ClientRectangle.Height - 1)
        End Using

        Using oBrush As New SolidBrush(Me.ForeColor), sfFormat As New StringFormat(StringFormatFlags.NoWrap)

            sfFormat.Alignment = StringAlignment.Center
            sfFormat.LineAlignment = StringAlignment.Near

            ' Both rows are measured with "#" rather than the real captions, so the row heights
            ' and positions do not depend on the text, and every button with the same fonts lays
            ' out the same.
            szFirstRow = e.Graphics.MeasureString("#", m_fFontLarge)
            szSecondRow = e.Graphics.MeasureString("#", m_fFontSmall)

            ' For example, a height of 40 with a 15-pixel large row and a 9-pixel small row gives
            ' fRowY = (40 - 24) / 2 = 8 and a second row at 23. A client area shorter than both
            ' rows gives a negative fRowY.
            fRowY = (Me.ClientRectangle.Height - (szFirstRow.Height + szSecondRow.Height)) / 2
            fSecondRowY = fRowY + szFirstRow.Height

            If (m_strTextLarge IsNot Nothing) AndAlso (m_strTextLarge.Length > 0) Then
                e.Graphics.DrawString(m_strTextLarge, _
                                      m_fFontLarge, _
                                      oBrush, _
                                      New RectangleF(0, fRowY, ClientRectangle.Width, szFirstRow.Height), _
                                      sfFormat)
            End If

            ' The small row's height is counted in fRowY even when Numeric hides it, so the large
            ' caption stays in the same place in both modes.
            If (m_strTextSmall IsNot Nothing) AndAlso (m_strTextSmall.Length > 0) AndAlso Not (Me.m_blnNumeric) Then
                e.Graphics.DrawString(m_strTextSmall, _
                                      m_fFontSmall, _
                                      oBrush, _
                                      New RectangleF(0, fSecondRowY, ClientRectangle.Width, szSecondRow.Height), _
                                      sfFormat)
            End If
        End Using

    End Sub

    Private Sub clsKeypadButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        'groups mouse messages that arrive within the timeout into a single click

        If (Date.UtcNow - m_dtLastMessageTime).TotalMilliseconds < MESSAGE_GROUPING_TIMEOUT Then
            Exit Sub
        End If

        ' The time is updated only when a click is raised, not on dropped mouse-ups. A steady
        ' stream of mouse-ups every 60 ms therefore raises clicks at 0, 120 and 240 ms.
        m_dtLastMessageTime = Date.UtcNow

        RaiseEvent ButtonClick(Me, EventArgs.Empty)

    End Sub

#End Region

End Class
