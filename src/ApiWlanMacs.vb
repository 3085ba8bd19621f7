''' <summary>
''' Fills in the Mac of each BSS entry in a list, in place, by running ApiWlanMac for entries whose
''' Mac reads as Nothing. Handle checks the WLAN handle and adapter GUID first and reports any
''' exception through ErrControl. It returns the same list instance it was given.
''' </summary>
Public Class ApiWlanMacs
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim ListOfBSSentries As List(Of AddBSSentry)
    Dim AdapterGuid As Guid

    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry, ByVal sListOfBSSentries As List(Of AddBSSentry))
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        ListOfBSSentries = sListOfBSSentries
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Function Handle() As List(Of AddBSSentry)
        Try
            If ExitOnWlan() Then Exit Try
            If ExitOnAdapter() Then Exit Try
            GetMacs()
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        End Try
        Return ListOfBSSentries
    End Function

    Private Sub GetMacs()
        For Each myItem As AddBSSentry In ListOfBSSentries
            ' Reading Mac first runs the AddBSSentry conversion, so a query is made only when that
            ' conversion yields Nothing. The query result is then stored through the setter.
            If myItem.Mac Is Nothing Then
                Dim myApiWlanMac As New ApiWlanMac(WLANhandle, WLANadapter, myItem)
                myItem.Mac = myApiWlanMac.Handle()
            End If
        Next myItem
    End Sub
    Private Function ExitOnWlan() As Boolean
        Return (WLANhandle = IntPtr.Zero)
    End Function
    Private Function ExitOnAdapter() As Boolean
        Return (AdapterGuid = Nothing)
    End Function
End Class
