Imports Symbol.Barcode

''' <summary>
''' Wraps the handheld's barcode reader for the forms: one reader per form, one read armed at a
''' time. Each StartRead serves one scan, delivered through the handler given to
''' AttachReadNotify.
''' </summary>
Public Class clsMotorolaAPI

    Private m_Reader As Reader = Nothing
    Private m_ReadNotifyHandler As EventHandler = Nothing
    Private m_StatusNotifyHandler As EventHandler = Nothing

    ''' <summary>
    ''' True while the owning form is not the active one.
    ''' </summary>
    Public isBackground As Boolean = False

    Public ReadOnly Property Reader() As Reader
        Get
            Return m_Reader
        End Get
    End Property

    ''' <summary>
    ''' Creates and enables the reader. Returns False when the scanner cannot be opened.
    ''' </summary>
    Public Function InitReader() As Boolean
        Try
            m_Reader = New Reader()
            m_Reader.Enable()
            Return True
        Catch ex As Exception
            m_Reader = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Arms one read; the trigger pull that follows completes it.
    ''' </summary>
    Public Sub StartRead(ByVal blnToggleSoftTrigger As Boolean)
        If m_Reader IsNot Nothing Then
            m_Reader.Read()
        End If
    End Sub

    Public Sub StopRead()
        If m_Reader IsNot Nothing Then
            m_Reader.CancelRead()
        End If
    End Sub

    Public Sub TermReader()
        If m_Reader IsNot Nothing Then
            m_Reader.Disable()
            m_Reader.Dispose()
            m_Reader = Nothing
        End If
    End Sub

    Public Sub AttachReadNotify(ByVal handler As EventHandler)
        If m_Reader IsNot Nothing Then
            m_ReadNotifyHandler = handler
            AddHandler m_Reader.ReadNotify, m_ReadNotifyHandler
        End If
    End Sub

    Public Sub DetachReadNotify()
        If m_Reader IsNot Nothing AndAlso m_ReadNotifyHandler IsNot Nothing Then
            RemoveHandler m_Reader.ReadNotify, m_ReadNotifyHandler
            m_ReadNotifyHandler = Nothing
        End If
    End Sub

    Public Sub AttachStatusNotify(ByVal handler As EventHandler)
        If m_Reader IsNot Nothing Then
            m_StatusNotifyHandler = handler
            AddHandler m_Reader.StatusNotify, m_StatusNotifyHandler
        End If
    End Sub

    Public Sub DetachStatusNotify()
        If m_Reader IsNot Nothing AndAlso m_StatusNotifyHandler IsNot Nothing Then
            RemoveHandler m_Reader.StatusNotify, m_StatusNotifyHandler
            m_StatusNotifyHandler = Nothing
        End If
    End Sub

End Class
