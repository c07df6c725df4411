' Items starts as an empty list, so callers can call Add straight away.
Option Explicit On

Public Class clsLoadReceiptList

    Public Items As List(Of clsLoadReceipt)

    Public Sub New()
        Items = New List(Of clsLoadReceipt)
    End Sub

End Class
