''' <summary>
''' The sort rules of ListviewItemSnapshotItemComparer: numbers as numbers, dates as dates, else text.
''' </summary>
Public Class ComparerTests
    ''' <summary>
    ''' The texts land at subitem indexes 1 to 3, after the item's first column, which is why the
    ''' comparers below use 1, 2 and 3.
    ''' </summary>
    Private Shared Function Row(ParamArray strTexts As String()) As myListviewItemSnapshotItem
        Dim sItem As New myListviewItemSnapshotItem(EvaluateTests.AccessPoint(1, -50))
        sItem.SubItems.AddRange(strTexts)
        Return sItem
    End Function

    <Fact>
    Public Sub ComparesNumbersDatesAndText()
        Dim sLow As myListviewItemSnapshotItem = Row("b", "9%", "10 January 2015")
        Dim sHigh As myListviewItemSnapshotItem = Row("a", "80%", "1 February 2015")
        ' As numbers 9 < 80, though as text "9%" sorts after "80%".
        Assert.True(New ListviewItemSnapshotItemComparer(2, SortOrder.Ascending).Compare(sLow, sHigh) < 0)
        Assert.True(New ListviewItemSnapshotItemComparer(2, SortOrder.Descending).Compare(sLow, sHigh) > 0)
        ' As dates 10 January comes first, though as text "1 February" sorts first because the
        ' space precedes "0".
        Assert.True(New ListviewItemSnapshotItemComparer(3, SortOrder.Ascending).Compare(sLow, sHigh) < 0)
        ' Plain text: "b" comes after "a", and the order reverses when descending.
        Assert.True(New ListviewItemSnapshotItemComparer(1, SortOrder.Ascending).Compare(sLow, sHigh) > 0)
        Assert.True(New ListviewItemSnapshotItemComparer(1, SortOrder.Descending).Compare(sLow, sHigh) < 0)
    End Sub
End Class
