''' <summary>
''' Runs the snapshot-selection window on the FormSecond it is given. Load wires handlers to that
''' form's controls, sets its texts, starts a scan through a lazily created GetSnapshotItems and
''' then shows the form. The list view behaves as a single-choice list. Refresh clears the list and
''' rescans. Evaluate splits the items between the two shared lists in Lists and then opens an
''' evaluate FormSecond. The IsDontRun flag lets the code uncheck items without re-entering its own
''' ItemCheck handler, and the scanner is disposed when the window closes.
''' </summary>
Public Class FormMapsCreateSnapshot
    Public Form As FormSecond
    ''' <summary>
    ''' True only while Uncheck clears other items, so the ItemCheck events raised by those changes
    ''' are ignored instead of recursing.
    ''' </summary>
    Private IsDontRun As Boolean
    Private myGetSnapshots As GetSnapshotItems

    Public Sub New(ByVal sForm As FormSecond)
        Form = sForm
    End Sub

    Public Sub Load()
        Try
            AddHandlers()
            SetText()
            StartScan()
            Form.Show()
        Catch ex As Exception
            Call New ErrControl(ex, Form).FormErCon()
        End Try
    End Sub

    Private Sub AddHandlers()
        AddHandler Form.myListviewSnapshotItem1.ItemCheck, AddressOf ListView1_ItemCheck
        AddHandler Form.myButton1.Click, AddressOf ButtonTakeRefresh
        AddHandler Form.myButton2.Click, AddressOf ButtonEvaluate
        AddHandler Form.FormClosing, AddressOf FormClosing
    End Sub

    Private Sub SetText()
        Form.Text = SymbolsCharacter.strFrCharSpace + Startup.FrToolGeneralName
        Form.myLabel1.Text = InterfaceTexts.strFrInterfaceCollectSnapshotsDescription
    End Sub

    Private Sub StartScan()
        GetSnapshots.Handle()
    End Sub

    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If IsDontRun Then
            Exit Sub
        End If

        ' ItemCheck fires before the state changes, so e.NewValue decides the evaluate button:
        ' checking an item enables it and unchecking it disables it.
        SetButton(e)
        Uncheck(e)
    End Sub

    Private Sub SetButton(ByVal e As ItemCheckEventArgs)
        Form.myButton2.Enabled = e.NewValue = CheckState.Checked
    End Sub

    Private Sub Uncheck(ByVal e As ItemCheckEventArgs)
        Try
            IsDontRun = True
            ' Clearing every other item keeps at most one checked, which LoadData treats as the
            ' chosen access point.
            For Each Item As myListviewItemSnapshotItem In Form.myListviewSnapshotItem1.Items
                If Item.Index <> e.Index Then
                    Item.Checked = False
                End If
            Next
        Catch ex As Exception
            ' An exception in the loop is swallowed, and the flag is cleared on every path so
            ' later user clicks are handled again.
            IsDontRun = False
        Finally
            IsDontRun = False
        End Try
    End Sub

    Private Sub ButtonTakeRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' BeginUpdate pairs with EndUpdate in Finally, so the list redraws once even if
            ' clearing or starting the scan throws.
            Form.myListviewSnapshotItem1.BeginUpdate()
            Form.myListviewSnapshotItem1.Items.Clear()
            GetSnapshots.boolWaitToSend = True
            StartVisible()
            StartScan()
        Catch ex As Exception
            Call New ErrControl(ex, Form).FormErCon()
        Finally
            Form.myListviewSnapshotItem1.EndUpdate()
        End Try
    End Sub

    Private Sub StartVisible()
        Form.myButton1.Enabled = False
        Form.myButton2.Enabled = False
        Form.myProgressBar1.Value = 0
        Form.myProgressBar1.Visible = True
    End Sub

    Private Sub ButtonEvaluate(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            SetToDefault()
            LoadData()
            Redirect()
        Catch ex As Exception
            Call New ErrControl(ex, Form).FormErCon()
        End Try
    End Sub

    Private Sub SetToDefault()
        ' Fresh lists replace the previous results, so repeated Evaluate clicks do not accumulate
        ' entries.
        Lists.FrListOfMyAccessPoints = New List(Of TranslatedAccessPoint)
        Lists.FrListOfOtherAccessPoints = New List(Of TranslatedAccessPoint)
    End Sub

    Private Sub LoadData()
        For Each Item As myListviewItemSnapshotItem In Form.myListviewSnapshotItem1.Items
            If Item.Checked Then
                Lists.FrListOfMyAccessPoints.Add(Item.Data)
                Continue For
            End If

            ' Unchecked items reach the other list only when IsTwoGig is true; the rest are
            ' dropped.
            If Item.Data.IsTwoGig Then
                Lists.FrListOfOtherAccessPoints.Add(Item.Data)
            End If
        Next
    End Sub

    Private Sub Redirect()
        If ExitOnNotTwoGig() Then
            Exit Sub
        End If

        Call New FormSecond(Form).BuildForm(NoObfFormTypes.strFrFormEvaluate)
    End Sub

    Private Sub FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Reading GetSnapshots creates a scanner if none exists yet, so Dispose always has an
        ' instance.
        GetSnapshots.Dispose()
    End Sub

    Public ReadOnly Property GetSnapshots() As GetSnapshotItems
        Get
            ' Created on first use and reused, so Load, refresh and close share one scanner bound
            ' to Form.
            If myGetSnapshots Is Nothing Then
                myGetSnapshots = New GetSnapshotItems(Form)
            End If

            Return myGetSnapshots
        End Get
    End Property

    Private Function ExitOnNotTwoGig() As Boolean
        ' Stops at the first entry whose IsTwoGig is false and shows a message. An empty list, or
        ' one where every entry is true, falls through to the Boolean default False, so Redirect
        ' continues.
        For Each Item As TranslatedAccessPoint In Lists.FrListOfMyAccessPoints
            If Not Item.IsTwoGig Then
                Call New Ask(Nothing).AskMessageBox(InterfaceTexts.strFrInterfaceOnlyTwoGig, StartUpMessages.strFrInformation)
                Return True
            End If
        Next
    End Function
End Class
