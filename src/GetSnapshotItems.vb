Imports WifiChannelPicker.WindowsApi

Public Class GetSnapshotItems
    Implements IDisposable

    Private ListOfSnapshotItems As List(Of TranslatedAccessPoint)

    ''' <summary>
    ''' Held in a field so the delegate passed to native code stays reachable for as long as this
    ''' object lives.
    ''' </summary>
    Private CallBack As New WLAN_NOTIFICATION_CALLBACK(AddressOf WlanNotificationCallback)
    Public MyCounter As Integer
    '***I HAVE NOT MYLOCK IN HERE, TO STOP RACING CONDITIONS, TO LOCK ONE AT A TIME
    Public boolWaitToSend As Boolean = True
    Dim Form As FormSecond

    Sub New(sForm As FormSecond)
        Form = sForm
        Notify()
    End Sub

    Sub Notify()
        If ExitOnWlan() Then
            Return
        End If

        If ExitOnAdapter() Then
            Return
        End If

        WlanRegisterNotification(FSMustHave.WLANhandle, WLAN_NOTIFICATION_SOURCE_ALL, False, CallBack, IntPtr.Zero, IntPtr.Zero, WLAN_NOTIFICATION_SOURCE.All)
    End Sub

    Sub Handle()
        Try
            If ExitOnWlan() Then
                Return
            End If

            If ExitOnAdapter() Then
                Return
            End If

            ' Resets the counter and list but not boolWaitToSend, so a new run only scans while
            ' that flag is still True.
            ClearMe()
            DoAll()
        Catch ex As Exception
            Dim errcon As New ErrControl(ex)
            errcon.FormErCon()
        End Try
    End Sub

    Private Sub ClearMe()
        MyCounter = 0
        ListOfSnapshotItems = New List(Of TranslatedAccessPoint)
    End Sub
    '***********************************************************************************************************
    '***********************WHEN PRESSING GENERATE SNAPSHOTS, IT STARTS TO COUNT IN DOAHANDLE!!!****************
    '***********************************************************************************************************
    Private Sub DoAll()
        If boolWaitToSend = False Then Return
        DoSleep()
        ClearProps()
        ScanAll()
    End Sub

    Private Sub DoSleep()
        ' Blocks the calling thread for one second before each scan, including when called from
        ' the notification callback.
        Threading.Thread.Sleep(1000)
    End Sub

    Private Sub ClearProps()
        ' Dropping both caches makes the next read of ListOfBSSIDs query fresh data, so each scan
        ' is counted once. This must happen before ScanAll.
        myListOfNetworks = Nothing
        myListOfBSSIDs = Nothing
    End Sub

    Private Sub ScanAll()
        Dim Scan As New ApiWlanScanAll(FSMustHave.WLANhandle, FSMustHave.WLANadapter)
        Scan.Handle()
    End Sub

    '*****************THE BELOW SUB IS INVOKED WHEN A NEW NETWORK IS DISCOVERED*************************************
    '*****************WHEN PRESSING GENERATE SNAPSHOTS, IT STARTS TO COUNT IN DOAHANDLE!!!**************************
    Private Sub WlanNotificationCallback(ByRef data As WLAN_NOTIFICATION_DATA, ByVal userData As IntPtr)
        Try
            If data.NotificationSource <> WLAN_NOTIFICATION_SOURCE.Acm OrElse data.NotificationCode <> 7 Then
                Return
            End If

            DoHandle()

        Catch ex As Exception
            Dim errcon As New ErrControl(ex)
            errcon.FormErCon()
        Finally
            ' Runs even when the notification code is filtered out, so every notification starts
            ' another sleep and scan while boolWaitToSend is True. This chains scans until the
            ' target count is reached.
            DoAll()
        End Try
    End Sub
    Private Sub DoHandle()
        Try
            If boolWaitToSend = False Then Return
            DoAccessPoints()
            DoCounter()
            DoWaiter()
            DoInvoke()
        Catch ex As Exception
            Dim errcon As New ErrControl(ex)
            errcon.FormErCon()
        End Try
    End Sub

    Private Sub DoCounter()
        MyCounter += 1
    End Sub

    Private Sub DoWaiter()
        ' Stops the chain once the count matches. For example, with intFrNumberOfScans = 5, the
        ' fifth handled scan sets this False, and later DoAll and DoHandle calls return early.
        boolWaitToSend = (MyCounter <> intFrNumberOfScans)
    End Sub

    Private Sub DoInvoke()
        ' Passes the same live list after every scan, together with the scan count reached so far.
        Dim invo As New InvokeShowSnapshot(Form, ListOfSnapshotItems, MyCounter)
        invo.Handle()
    End Sub

    Private myListOfNetworks As List(Of AddNetworkEntry)
    Public ReadOnly Property ListOfNetworks() As List(Of AddNetworkEntry)
        Get
            If myListOfNetworks Is Nothing Then myListOfNetworks = (New ApiWlanNetworks(FSMustHave.WLANhandle, FSMustHave.WLANadapter)).Handle
            Return myListOfNetworks
        End Get
    End Property

    Private myListOfBSSIDs As List(Of AddBSSentry)
    Public ReadOnly Property ListOfBSSIDs() As List(Of AddBSSentry)
        Get
            ' Built from ListOfNetworks, so the two caches are filled and cleared together.
            If myListOfBSSIDs Is Nothing Then myListOfBSSIDs = (New ApiWlanBSentries(FSMustHave.WLANhandle, FSMustHave.WLANadapter, ListOfNetworks)).Handle
            Return myListOfBSSIDs
        End Get
    End Property

    Private Sub DoAccessPoints()
        For Each item In ListOfBSSIDs
            DoItem(item)
        Next
    End Sub

    Private Sub DoItem(sItem As AddBSSentry)
        Try
            '**************PREFET' TO AGREGARE SIGNAL TO EXISTING INSTANCE!!!
            If ListContains(sItem) Then Return

            'If not, add a new list with the item
            Dim listofLinkQuality As New List(Of Integer)
            listofLinkQuality.Add(sItem.LinkQuality)

            Dim listofRSSIs As New List(Of Integer)
            listofRSSIs.Add(sItem.RSSI)

            'Add accesspoint string to list (first time occurance)
            'Note: El vivo signal agrego mas tarde
            ListOfSnapshotItems.Add(New TranslatedAccessPoint(New AddAccessPoint(sItem.WLANadapter, listofLinkQuality, listofRSSIs, sItem.SSID.ucSSID,
                                                                                 sItem.Networktype, sItem.Authentication, sItem.Encryption,
                                                                                 sItem.Mac, sItem.RadioType, sItem.Channel, sItem.BandWidth, False)))
        Catch ex As Exception
            Dim errcon As New ErrControl(ex)
            errcon.FormErCon()
        End Try
    End Sub

    ''' <summary>
    ''' Besides testing membership, this appends the quality and RSSI to the matching entry. An
    ''' access point seen in 3 of 5 scans ends with 3 values in each list.
    ''' </summary>
    Private Function ListContains(sItem As AddBSSentry) As Boolean
        Dim boolIsThere As Boolean
        For Each Netitem In ListOfSnapshotItems
            ' MACs are matched case-insensitively, so differently cased strings merge into one
            ' entry.
            If Netitem.Mac.ToLowerInvariant = sItem.Mac.ToLowerInvariant Then
                Netitem.ListOfSignals.Add(sItem.LinkQuality)
                Netitem.ListOfRSSIs.Add(sItem.RSSI)
                boolIsThere = True
                Exit For
            End If
        Next
        Return boolIsThere
    End Function

    '************************************************************************************
    '******************CHECKS IF WLAN HANDLE & ADAPTER EXISTS************************
    '************************************************************************************
    Private Function ExitOnWlan() As Boolean
        Return (FSMustHave.WLANhandle = IntPtr.Zero)
    End Function
    Private Function ExitOnAdapter() As Boolean
        ' Comparing to Nothing tests for Guid.Empty.
        Return (FSMustHave.WLANadapter.Guid = Nothing)
    End Function

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Cleared before unregistering so a callback already in progress does not start
                ' another scan.
                boolWaitToSend = False
                WlanRegisterNotification(FSMustHave.WLANhandle, WLAN_NOTIFICATION_SOURCE.None, False, Nothing, IntPtr.Zero, IntPtr.Zero, WLAN_NOTIFICATION_SOURCE.None)
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Visual Basic added this code to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
