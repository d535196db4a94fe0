' Sorts DataGridView rows by comparing their cell texts column by column using the current
' culture, and reverses the result for a descending sort.
Imports System.Collections
Imports System.Windows.Forms

Public Class cls_Sort
    Implements IComparer

    Private sOrder As Integer
    Private comparer As Comparer

    Public Sub New(ByVal order As SortOrder)
        ' Holds -1 for descending and 1 otherwise, so it can flip the sign of every comparison.
        sOrder = CInt(IIf(order = SortOrder.Descending, -1, 1))
        comparer = New Comparer(System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim t As Integer = 0
        Dim my_x As DataGridViewRow = CType(x, DataGridViewRow)
        Dim my_y As DataGridViewRow = CType(y, DataGridViewRow)
        ' The first column that differs decides the order, and rows equal in every column compare
        ' as 0.
        For i As Integer = Pstrc_Plotrows.int_Shou To Pstrc_Plotrows.int_Kou
            t = comparer.Compare(CStr(my_x.Cells(i).Value), CStr(my_y.Cells(i).Value))
            If t <> 0 Then Exit For
        Next
        ' For example, t = 1 under descending order returns -1.
        Return t * sOrder
    End Function
End Class
