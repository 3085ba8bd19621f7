''' <summary>
''' Builds one list of BSS entries covering all the given networks of an adapter. Handle first
''' checks the WLAN handle and the adapter GUID. It then creates an ApiWlanBSentry for each network,
''' and each one appends its accepted entries to the shared NewList. Any exception is handed to
''' ErrControl, and the list gathered so far is still returned.
''' </summary>
Public Class ApiWlanBSentries
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim ListofSSIDs As List(Of AddNetworkEntry)
    Dim AdapterGuid As Guid
    Public NewList As New List(Of AddBSSentry)

    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry, ByVal sListofSSIDs As List(Of AddNetworkEntry))
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        ListofSSIDs = sListofSSIDs
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Function Handle() As List(Of AddBSSentry)
        Try
            If ExitOnWlan() Then Exit Try
            If ExitOnAdapter() Then Exit Try
            GetMacsAndQualities()
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        End Try
        Return NewList
    End Function

    Private Sub GetMacsAndQualities()
        For Each myItem As AddNetworkEntry In ListofSSIDs
            Dim myApiWlanBSentry As New ApiWlanBSentry(WLANhandle, WLANadapter, myItem, NewList)
            myApiWlanBSentry.Handle()
        Next myItem
    End Sub
    Private Function ExitOnWlan() As Boolean
        Return (WLANhandle = IntPtr.Zero)
    End Function
    Private Function ExitOnAdapter() As Boolean
        ' Comparing a Guid to Nothing tests for the empty GUID.
        Return (AdapterGuid = Nothing)
    End Function
End Class
