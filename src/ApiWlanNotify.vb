Public Class ApiWlanNotify

  ''' <summary>
  ''' The delegate is held in a field so it stays alive as long as this object while native code may
  ''' still call it.
  ''' </summary>
  Private CallBack As New WindowsApi.WLAN_NOTIFICATION_CALLBACK(AddressOf WlanNotificationCallback)
  Private WLANhandle As IntPtr
  Private ScanCompleted As Boolean

  Public Event ScanComplete As ScanCompleteEventHandler

  Public Sub New(ByVal sWLANhandle As IntPtr)
    WLANhandle = sWLANhandle
  End Sub
  ''' <summary>
  ''' Handles getting info about ApiWlan wireless networks.
  ''' </summary>
  ''' <returns>Returns if wlan notificaiton found callback network.</returns>
  Public Function Handle() As Boolean
    Try
      If ExitOnWlan() = True Then Exit Try
      Notify()
    Catch ex As Exception
      Dim FormEx = New ErrControl(ex)
      FormEx.FormErCon()
    End Try
    Return ScanCompleted
  End Function
  ''' <summary>
  ''' Registers what you would like to be notified of and chose notification source when the notifications will be sent.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Notify()
    ' True asks the service to drop duplicate notifications. Registration covers every
    ' notification source.
    WindowsApi.WlanRegisterNotification(WLANhandle, WindowsApi.WLAN_NOTIFICATION_SOURCE_ALL, True, CallBack, IntPtr.Zero, IntPtr.Zero, WindowsApi.WLAN_NOTIFICATION_SOURCE.All)
  End Sub
  ''' <summary>
  ''' defines the entry point an application will use to receive notifications.
  ''' </summary>
  ''' <param name="data">A notification data of type WLAN_NOTIFICATION_DATA.</param>
  ''' <param name="userData">Receives the value of the context, set by the client, which was passed to WLAN_NOTIFICATION_CALLBACK.</param>
  ''' <remarks></remarks>
  Private Sub WlanNotificationCallback(ByRef data As WindowsApi.WLAN_NOTIFICATION_DATA, ByVal userData As IntPtr)
    ' Only code 7 from the ACM source (scan complete) raises ScanComplete. The callback runs on a
    ' thread supplied by the WLAN service, not the UI thread, so handlers that touch forms must
    ' marshal the call themselves.
    If data.NotificationSource = WindowsApi.WLAN_NOTIFICATION_SOURCE.Acm AndAlso data.NotificationCode = 7 Then
      ScanCompleted = True
      ' The sender is always Nothing; the interface that finished is identified by the GUID in the
      ' event arguments.
      RaiseEvent ScanComplete(Nothing, New ScanCompleteEventArgs(data.interfaceGuid))
    End If
  End Sub
  Private Function ExitOnWlan() As Boolean
    If WLANhandle = IntPtr.Zero Then Return True
    Return False
  End Function

  Public Delegate Sub ScanCompleteEventHandler(ByVal sender As Object, ByVal e As ScanCompleteEventArgs)

End Class

''' <summary>
''' Carries the GUID of the interface named in the notification.
''' </summary>
Public Class ScanCompleteEventArgs
  Inherits EventArgs
  Public Property InterfaceGuid As System.Guid
  Sub New(ByVal guid As System.Guid)
    InterfaceGuid = guid
  End Sub
End Class
