''' <summary>
''' Orders list view rows by the text of one column. Both texts are compared as numbers when both
''' are numeric, as dates when both parse as dates, and as strings otherwise. The operands are
''' swapped for any order other than Ascending.
''' </summary>
Public Class ListviewItemSnapshotItemComparer
    Implements IComparer

    ' Specifies column to be sorted.
    Private ColumnNumber As Integer
    Private Order As SortOrder

    Public Sub New(ByVal sIntColumnNumber As Integer, ByVal sOrder As SortOrder)
        ColumnNumber = sIntColumnNumber
        Order = sOrder
    End Sub

    ' Compares the items in the appropriate column
    ' of the requested ListView
    Function Compare(ByVal x As Object, ByVal _
        y As Object) As Integer Implements IComparer.Compare
        Try
            Dim ix As myListviewItemSnapshotItem = CType(x, myListviewItemSnapshotItem)
            Dim iy As myListviewItemSnapshotItem = CType(y, myListviewItemSnapshotItem)

            Dim tx As String
            ' A row with fewer subitems than the column index compares as an empty string.
            If ix.SubItems.Count <= ColumnNumber Then tx = String.Empty Else tx = ix.SubItems(ColumnNumber).Text
            Dim ty As String
            If iy.SubItems.Count <= ColumnNumber Then ty = String.Empty Else ty = iy.SubItems(ColumnNumber).Text
            ' Column 2 texts lose the percentage and dot symbols first so they can pass the
            ' numeric test.
            If ColumnNumber = 2 Then
                tx = tx.Replace(SymbolsCharacter.strFrCharPercentage, String.Empty)
                ty = ty.Replace(SymbolsCharacter.strFrCharPercentage, String.Empty)
                tx = tx.Replace(SymbolsCharacter.strFrCharDot, String.Empty)
                ty = ty.Replace(SymbolsCharacter.strFrCharDot, String.Empty)
            End If

            'Сортировка по возрастанию
            If Order = SortOrder.Ascending Then
                If IsNumeric(tx) And IsNumeric(ty) Then
                    ' Numeric comparison puts "9" before "10", where String.Compare would put "10"
                    ' first.
                    Return Val(tx).CompareTo(Val(ty))
                ElseIf IsDate(tx) And IsDate(ty) Then
                    Return CDate(tx).CompareTo(CDate(ty))
                Else
                    Return String.Compare(tx, ty)
                End If

                'Сортировка по убыванию
            Else
                If IsNumeric(tx) And IsNumeric(ty) Then
                    Return Val(ty).CompareTo(Val(tx))
                ElseIf IsDate(tx) And IsDate(ty) Then
                    Return CDate(ty).CompareTo(CDate(tx))
                Else
                    Return String.Compare(ty, tx)
                End If
            End If
        Catch ex As Exception
            ' After the error is reported the function returns its default 0, so the pair counts
            ' as equal.
            Call New ErrControl(ex).FormErCon()
        End Try
    End Function
End Class
