''' <summary>
''' A details-view list of snapshot items that lets the user sort columns and select all with
''' Ctrl+A, and that publishes the current selection to its FormSecond. TakeSnapshot sorts the rows
''' by column 2 descending and copies each row's final access point into a new MapItem in that
''' order. Column clicks set DontOrder, which InvokeShowSnapshot.SetOrder reads to decide whether to
''' reapply the column-2 sort after a refresh.
''' </summary>
Public Class myListviewSnapshotItem
    Inherits ListView

    Dim myForm As FormSecond
    Public Property Form() As FormSecond
        Get
            If IsNothing(myForm) Then myForm = CType(Me.FindForm, FormSecond)
            Return myForm
        End Get
        Set(value As FormSecond)
            myForm = value
        End Set
    End Property

    Public CurrentPoint As Point
    Public BuildControl As New BuildControl(Me)
    Public DontOrder As Boolean
    Public IsReadOnly As Boolean
    Public Snapshot As MapItem

    Public Sub New(ByVal sForm As FormSecond)
        ' The form is set before DoColumns because FindForm returns Nothing until the control is
        ' placed on a form, and column building reads Form.FormType.
        Form = sForm
        DoSettings()
        DoColumns()
    End Sub

    Private Sub DoSettings()
        Me.FullRowSelect = True
        Me.View = View.Details
        Me.AllowColumnReorder = True
        Me.AllowDrop = True
        Me.LabelEdit = False
        Me.Sorting = SortOrder.None
        Me.UseCompatibleStateImageBehavior = False
        Me.SmallImageList = My.Forms.Form1.ImageList1

        ' Double buffering with all painting in WM_PAINT reduces flicker while rows are redrawn.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.AllPaintingInWmPaint, True)

        Me.Font = New Font(SystemFonts.strFrFontSansSerif, 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Private Sub DoColumns()
        Call New DefaultSnapshotItemColumns(Me, Form.FormType).DoBuildListView()
    End Sub

    Public Function TakeSnapshot() As MapItem
        Try
            ReinstantiateSnapshot()
            OrderSnapshot()
            AddToSnapshot()
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        End Try
        ' If a step throws, the snapshot built so far is returned after the error is reported.
        Return Snapshot
    End Function
    Private Sub ReinstantiateSnapshot()
        Snapshot = New MapItem(ObjectTypes.strFrObjTypeSnapshot)
        Snapshot.ListOfAccessPoints = New List(Of AddAccessPoint)
    End Sub

    Private Sub OrderSnapshot()
        ' Assigning ListViewItemSorter re-sorts the rows at once, so AddToSnapshot reads them in
        ' descending column-2 order.
        Me.ListViewItemSorter = New ListviewItemSnapshotItemComparer(2, SortOrder.Descending)
    End Sub
    Private Sub AddToSnapshot()
        For Each Item As myListviewItemSnapshotItem In Items
            '10. Добавление точек доступа
            Snapshot.ListOfAccessPoints.Add(Item.Data.AccessPointFinal)
        Next
    End Sub


    Public Function SelectedItem() As myListviewItemSnapshotItem
        Dim tItem As myListviewItemSnapshotItem = Nothing
        Try
            ' Returns the first selected item; with nothing selected the loop never runs and tItem
            ' stays Nothing.
            For Each tItem In SelectedItems
                Return tItem
            Next
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        End Try
        Return tItem
    End Function

    Public Sub RemoveSelectedItems()
        Try
            BeginUpdate()
            For Each Item As myListviewItemSnapshotItem In SelectedItems
                Item.Remove()
            Next
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        Finally
            ' EndUpdate in Finally keeps the list redrawing even if removal fails.
            EndUpdate()
        End Try
    End Sub

    Private Sub ListViewItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles Me.ItemSelectionChanged
        ' With none selected both form fields are cleared; with one or more, the form's item
        ' becomes the first selected and its collection becomes SelectedItems.
        Select Case SelectedItems.Count
            Case 0
                Form.ItemSnapshotItem = Nothing
                Form.ItemCollection = Nothing
            Case 1
                Form.ItemSnapshotItem = SelectedItem
                Form.ItemCollection = SelectedItems
            Case Else
                Form.ItemSnapshotItem = CType(SelectedItems(0), myListviewItemSnapshotItem)
                Form.ItemCollection = SelectedItems
        End Select

    End Sub


    '3. Click Spaltenüberschrift
    Private Sub ListViewColumnClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Try
            'Reihenfolge
            If e.Column = 2 Then
                DontOrder = False
            Else
                DontOrder = True
            End If

            Me.Cursor = Cursors.WaitCursor
            BeginUpdate()
            ' None becomes Ascending, and after that each click toggles the order whatever column
            ' was clicked: if column 0 was just sorted ascending, a click on column 1 sorts it
            ' descending.
            If Sorting = SortOrder.None Then
                Sorting = SortOrder.Ascending
            ElseIf Sorting = SortOrder.Descending Then
                Sorting = SortOrder.Ascending
            ElseIf Sorting = SortOrder.Ascending Then
                Sorting = SortOrder.Descending
            End If
            ListViewItemSorter = New ListviewItemSnapshotItemComparer(e.Column, Sorting)
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        Finally
            Me.Cursor = Cursors.Default
            EndUpdate()
        End Try
    End Sub

    '2. ListView KeyDown

    Private Sub ListviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If IsReadOnly = True Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            ' Control.ModifierKeys must equal Control alone, so Ctrl+Shift+A does not select all.
            If e.KeyCode = Keys.A And (Control.ModifierKeys = Keys.Control) Then
                For Each Item As myListviewItemSnapshotItem In Items
                    Item.Selected = True
                Next
            End If
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


End Class
