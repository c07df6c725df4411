''' <summary>
''' Plain data holders: an item list and items with ID, description and bin.
''' </summary>
Public Class clsItemList
    Public Items As List(Of clsItem)
End Class

Public Class clsItem
    Public ItemID As String
    Public ItemDesc As String
    Public BinID As String
End Class
