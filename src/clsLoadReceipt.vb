''' <summary>
''' Holds one receipt line as plain strings: item, description, quantity, unit of measure and date.
''' Each property only reads or writes its own field, with no parsing or checks.
''' </summary>
Public Class clsLoadReceipt
    Private m_strItemID As String = ""
    Private m_strItemDesc As String = ""
    ''' <summary>
    ''' Unlike ItemID and ItemDesc, the quantity, unit and date fields start as Nothing rather than
    ''' an empty string until they are set.
    ''' </summary>
    Private m_strReceiptQty As String
    Private m_strUOM As String
    Private m_strReceiptDate As String

    Property ItemID() As String

        Get
            Return m_strItemID
        End Get

        Set(ByVal value As String)
            m_strItemID = value
        End Set

    End Property

    Property ItemDesc() As String

        Get
            Return m_strItemDesc
        End Get

        Set(ByVal value As String)
            m_strItemDesc = value
        End Set

    End Property

    ''' <summary>
    ''' The quantity is kept as text. clsMethods.ParseDecimal can turn it into a number, giving 0
    ''' when the text is not one.
    ''' </summary>
    Property ReceiptQty() As String

        Get
            Return m_strReceiptQty
        End Get

        Set(ByVal value As String)
            m_strReceiptQty = value
        End Set

    End Property

    Property UOM() As String

        Get
            Return m_strUOM
        End Get

        Set(ByVal value As String)
            m_strUOM = value
        End Set

    End Property

    Property ReceiptDate() As String

        Get
            Return m_strReceiptDate
        End Get

        Set(ByVal value As String)
            m_strReceiptDate = value
        End Set

    End Property

End Class
