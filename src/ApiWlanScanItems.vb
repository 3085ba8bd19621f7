''' <summary>
''' Requests a targeted scan for each network in a list by running ApiWlanScanItem for each entry.
''' The guards check this instance's handle and adapter GUID, but each scan uses the adapter stored
''' on the entry itself. The result of each scan is discarded, and any exception that reaches Handle
''' is reported through ErrControl.
''' </summary>
Public Class ApiWlanScanItems
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim ListofSSIDs As List(Of AddNetworkEntry)
    Dim AdapterGuid As Guid

    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry, ByVal sListofSSIDs As List(Of AddNetworkEntry))
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        ListofSSIDs = sListofSSIDs
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Sub Handle()
        Try
            If ExitOnWlan() Then Exit Try
            If ExitOnAdapter() Then Exit Try
            ScanItems()
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        End Try
    End Sub

    Private Sub ScanItems()
        For Each myItem As AddNetworkEntry In ListofSSIDs
            Dim myApiWlanScanItem As New ApiWlanScanItem(WLANhandle, myItem.WLANadapter, myItem)
            myApiWlanScanItem.Handle()
        Next myItem
    End Sub
    Private Function ExitOnWlan() As Boolean
        Return (WLANhandle = IntPtr.Zero)
    End Function
    Private Function ExitOnAdapter() As Boolean
        Return (AdapterGuid = Nothing)
    End Function
End Class
