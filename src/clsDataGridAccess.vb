' Changes DataGrid row heights by reflecting into the grid's non-public members. One method sets
' the grid-wide default height and then rebinds the grid. The other changes the height of a single
' row in the grid's internal row list.
Imports System.Windows.Forms
Imports System.Reflection

Public Class clsDataGridAccess

    Public Sub SetGridDefaultRowHeight(ByRef dg As DataGrid, ByVal cy As Integer)

        ' get the FieldInfo from the type of datagrid 
        Dim field As FieldInfo = dg.GetType().GetField("m_cyRow", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance)
        ' change the value 
        field.SetValue(dg, cy)
        ' The rebind is invoked right after the field is set. If the field or method name is not
        ' found, GetField or GetMethod returns Nothing and the following call throws.
        dg.GetType().GetMethod("_DataRebind", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).Invoke(dg, Nothing)
    End Sub

    Public Sub SetGridRowHeight(ByRef dg As DataGrid, ByVal nRow As Integer, ByVal cy As Integer)

        Dim arlstMyRowList As New ArrayList
        Dim row As Object = New Object()

        ' nRow is a zero-based index into the grid's internal row list. No rebind follows this
        ' change.
        arlstMyRowList = dg.GetType().GetField("m_rlrow", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).GetValue(dg)
        row = arlstMyRowList(nRow)
        row.GetType().GetField("m_cy", BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).SetValue(row, cy)
    End Sub

End Class
