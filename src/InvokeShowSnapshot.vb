' Rebuilds the snapshot list view on the UI thread after a scan. Handle marshals AddItems through
' Form.Invoke. AddItems clears the rows, re-adds only access points whose average signal reaches
' the minimum, and reapplies the column-2 sort unless the user chose another column. It then
' updates the label, progress bar and button from MyCounter, the scan count passed in.
Option Strict On
Public Class InvokeShowSnapshot

    Private Form As FormSecond
    Private ListOfSnapshotItems As List(Of TranslatedAccessPoint)
    Private MyCounter As Integer
    Public Sub New(ByVal sForm As FormSecond, ByVal sListOfSnapshotItems As List(Of TranslatedAccessPoint), ByVal sMyCounter As Integer)
        Form = sForm
        ListOfSnapshotItems = sListOfSnapshotItems
        MyCounter = sMyCounter
    End Sub

    Private Delegate Sub NotifyStreamData()

    Public Sub Handle()
        ' Invoke runs AddItems synchronously on the thread that owns the form.
        Form.Invoke(New NotifyStreamData(AddressOf AddItems))
    End Sub

    Private myLview As myListviewSnapshotItem
    Private ReadOnly Property Lview As myListviewSnapshotItem
        Get
            If myLview Is Nothing Then myLview = Form.myListviewSnapshotItem1
            Return myLview
        End Get
    End Property

    Private Sub AddItems()
        Try
            Lview.BeginUpdate()

            Lview.Items.Clear()
            SetItems()
            SetOrder()
            SetLabel()
            SetProgress()
            SetVisibleAndEnabled()
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        Finally
            ' In Finally so the list resumes drawing even when a step throws.
            Lview.EndUpdate()
        End Try
    End Sub

    Private Sub SetItems()
        For Each Item As TranslatedAccessPoint In ListOfSnapshotItems
            If AverageSignal(Item.ListOfSignals) Then Lview.Items.Add(New myListviewItemSnapshotItem(Item).AddItems(Lview))
        Next
    End Sub

    Private Function AverageSignal(ByVal sListOfSignals As List(Of Integer)) As Boolean
        Dim tAverage As Double
        For Each NewSignal In sListOfSignals
            tAverage += NewSignal
        Next
        ' For signals 60 and 70 the average is 65; an empty list gives 0/0, which is NaN, so the
        ' check fails and the item is skipped.
        tAverage /= sListOfSignals.Count
        Return tAverage >= Snapshotting.intFrMinimalSignalStrength
    End Function

    Private Sub SetOrder()
        If Lview.DontOrder = True Then Exit Sub
        Lview.ListViewItemSorter = New ListviewItemSnapshotItemComparer(2, Lview.Sorting)
    End Sub

    Private Sub SetLabel()
        Form.myToolStripStatusLabel1.DisplayText(Lview)
    End Sub
    Private Sub SetProgress()
        ' The / operator divides as Double, so counter 3 of 4 scans gives 0.75 and the bar shows
        ' 75.
        Form.myProgressBar1.Value = CInt((MyCounter / Startup.intFrNumberOfScans) * 100)
    End Sub

    Public Sub SetVisibleAndEnabled()
        ' Only on the last scan are the button re-enabled and the progress bar hidden.
        If MyCounter <> Startup.intFrNumberOfScans Then Exit Sub
        Form.myButton1.Enabled = True
        Form.myProgressBar1.Visible = False
    End Sub
End Class
