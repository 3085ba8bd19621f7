Partial Public Class ApiWlanInterfaces

  Private Ptr As IntPtr = Nothing
  Private DataSize As UInt32
  Private WLANhandle As IntPtr
  Private ListOfInfo As New List(Of AddInterfaceEntry)
  Private Const ERROR_SUCCESS As UInt32 = 0

  Private InfoListAsked As Boolean
  Private myInfoList As WindowsApi.WLAN_INTERFACE_INFO_LIST
  ''' <summary>
  ''' -1 marks that enumeration has not run yet; Output caches the first return code, so
  ''' WlanEnumInterfaces runs at most once per object.
  ''' </summary>
  Private myOutput As Integer = -1
  ''' <summary>
  ''' Creates object to get info about ApiWlan interfaces.
  ''' </summary>
  ''' <param name="sWLANhandle">WLAN Handle initialized by ApiWlanOpen.</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal sWLANhandle As IntPtr)
    WLANhandle = sWLANhandle
  End Sub
  ''' <summary>
  ''' Handles getting info about ApiWlan interfaces.
  ''' </summary>
  ''' <returns>Returns List of ApiWlan interfaces.</returns>
  ''' <remarks></remarks>
  Public Function Handle() As List(Of AddInterfaceEntry)
    Try
      ' The handle is checked before Output is read, so WlanEnumInterfaces is never called with a
      ' zero handle.
      If ExitOnWlan() = True Then Exit Try
      If ExitOnOutput() = True Then Exit Try
      GetInfo()
    Catch ex As Exception
      Dim FormEx = New ErrControl(ex)
      FormEx.FormErCon()
    Finally
      ' Close runs on every path, including an early exit or a caught error, and does nothing
      ' while Ptr is still zero.
      Me.Close()
    End Try
    ' The list is never Nothing; when enumeration fails or nothing matches, it comes back empty.
    Return ListOfInfo
  End Function
  ''' <summary>
  ''' Gets information about interfaces.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub GetInfo()
    For i = 0 To InfoList.dwNumberofItems - 1
      ' Only interfaces whose autoconf query returns 0 are listed; any other result skips that
      ' interface silently. The query's own buffer is freed at once, and Ptr keeps the list.
      Dim DataPtr As IntPtr
      If WindowsApi.WlanQueryInterface(WLANhandle, _
          InfoList.wlanArray(i).InterfaceGuid, WindowsApi.WLAN_INTF_OPCODE.wlan_intf_opcode_autoconf_enabled, _
          IntPtr.Zero, DataSize, DataPtr, IntPtr.Zero) = ERROR_SUCCESS Then
        WindowsApi.WlanFreeMemory(DataPtr)

        ' Select Case True takes the first flag that is True, so boolFrAllWifi wins over the other
        ' two. If all three are False, nothing is added.
        Select Case True
          Case Snapshotting.boolFrAllWifi
            ListOfInfo.Add(New AddInterfaceEntry( _
              InfoList.wlanArray(i).InterfaceGuid, _
              InfoList.wlanArray(i).isState, _
              InfoList.wlanArray(i).strInterfaceDescription))
          Case Snapshotting.boolFrOnboardWifi
            ' Only an interface whose description equals this text is kept.
            If (InfoList.wlanArray(i).strInterfaceDescription = "Intel(R) Dual Band Wireless-AC 7260") = True Then
              ListOfInfo.Add(New AddInterfaceEntry( _
            InfoList.wlanArray(i).InterfaceGuid, _
            InfoList.wlanArray(i).isState, _
            InfoList.wlanArray(i).strInterfaceDescription))
            End If
          Case Snapshotting.boolFrUsbWifi
            If (InfoList.wlanArray(i).strInterfaceDescription = "WiFi USB adapter N600") = True Then
              ListOfInfo.Add(New AddInterfaceEntry( _
            InfoList.wlanArray(i).InterfaceGuid, _
            InfoList.wlanArray(i).isState, _
            InfoList.wlanArray(i).strInterfaceDescription))
            End If
        End Select

      End If
    Next
  End Sub

  Private ReadOnly Property Output As Integer
    Get
      If myOutput = -1 Then myOutput = CInt(WindowsApi.WlanEnumInterfaces(WLANhandle, IntPtr.Zero, Ptr))
      Return myOutput
    End Get
  End Property
  ''' <summary>
  ''' Frees a block of variable-size memory and you have to clean up any resources allocated by the client before you call WlanCloseHandle.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Close()
    If Ptr = IntPtr.Zero Then Exit Sub
    WindowsApi.WlanFreeMemory(Ptr)
  End Sub
  Private Function ExitOnWlan() As Boolean
    If WLANhandle = IntPtr.Zero Then Return True
    Return False
  End Function
  Private Function ExitOnOutput() As Boolean
    ' Any non-zero return code stops Handle before GetInfo runs.
    If Output = ERROR_SUCCESS Then Return False
    Return True
  End Function

  Private ReadOnly Property InfoList As WindowsApi.WLAN_INTERFACE_INFO_LIST
    Get
      If InfoListAsked = False Then
        InfoListAsked = True
        myInfoList = New WindowsApi.WLAN_INTERFACE_INFO_LIST(Ptr)
      End If
      Return myInfoList
    End Get
  End Property

End Class
