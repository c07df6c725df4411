' Items starts as an empty list of clsLoadRic records, ready for Add.
Option Explicit On

Public Class clsLoadRicList

    Public Items As List(Of clsLoadRic)

    Public Sub New()
        Items = New List(Of clsLoadRic)
    End Sub

End Class
