''' <summary>
''' ListViewの並べ替え（ListViewItemSorter）：指定列の文字列を比較する
''' </summary>
Public Class AUXclsSrt
    Implements IComparer

    ''' <summary>
    ''' Index into each ListViewItem's SubItems, so both items compared need at least intColumn+1
    ''' subitems or the lookup throws.
    ''' </summary>
    Private intColumn As Integer    '比較する列
    ''' <summary>
    ''' Only the value 1 reverses the order; any other value sorts ascending.
    ''' </summary>
    Private intOrder As Integer     '0=昇順 1=降順

    Public Sub New(ByVal intColumn As Integer, ByVal intOrder As Integer)
        Me.intColumn = intColumn
        Me.intOrder = intOrder
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' String.Compare without a comparison type is culture-sensitive, not ordinal.
        Dim intResult As Integer = String.Compare(CType(x, ListViewItem).SubItems(intColumn).Text, CType(y, ListViewItem).SubItems(intColumn).Text)
        ' Negating swaps the sign, e.g. -1 becomes 1, which turns ascending into descending.
        If intOrder = 1 Then intResult = -intResult
        Return intResult
    End Function
End Class
