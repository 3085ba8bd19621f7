''' <summary>
''' Jobs 1, 2, 4, 5 and 11 through Form1, FormPlus, FormMapsCreateSnapshot and GetSnapshotItems on
''' the Native Wifi stand-in.
''' </summary>
Public Class StartUpTests
    ''' <summary>
    ''' By the asserts below, the air fields after "ap" read as SSID, MAC, channel, RSSI polls,
    ''' auth, cipher and PHY. HomeNet's two RSSIs come back in turn over the five scans.
    ''' </summary>
    Private Const Adapter As String = "adapter | Test WiFi adapter"
    Private Const HomeNet As String = "ap | HomeNet | 00:1a:2b:3c:4d:01 | 6 | -50,-60 | RSNA_PSK | CCMP | HT"
    Private Const FiveGig As String = "ap | Home5 | 00:1a:2b:3c:4d:05 | 36 | -55 | RSNA_PSK | CCMP | VHT"
    ''' <summary>
    ''' FarAway has RSSI −97 and channel 4; the two-row count below expects it not to appear in the
    ''' list.
    ''' </summary>
    Private Const Weak As String = "ap | FarAway | 10:20:30:40:50:60 | 4 | -97 | OPEN | NONE | ERP"

    ''' <summary>
    ''' OnUi waits on Invoke, so the rows are complete when it returns.
    ''' </summary>
    Private Shared Function Rows(sRun As StartUp) As List(Of String())
        Dim sRows As New List(Of String())
        sRun.OnUi(Sub()
                      For Each sItem As ListViewItem In sRun.Snapshot.myListviewSnapshotItem1.Items
                          sRows.Add((From sSub As ListViewItem.ListViewSubItem In sItem.SubItems Select sSub.Text).ToArray)
                      Next
                  End Sub)
        Return sRows
    End Function

    ''' <summary>
    ''' Finds columns by identifier, so the tests do not depend on column order. An identifier that
    ''' is not found leaves 0, the MAC column.
    ''' </summary>
    Private Shared Function Column(sRun As StartUp, strIdentifier As String) As Integer
        Dim intIndex As Integer
        sRun.OnUi(Sub()
                      For Each sColumn As myListViewColumnHeader In sRun.Snapshot.myListviewSnapshotItem1.Columns
                          If sColumn.PropData.Identifier = strIdentifier Then intIndex = sColumn.Index
                      Next
                  End Sub)
        Return intIndex
    End Function

    ''' <summary>
    ''' The snapshot window's myButton1 stays disabled while scanning
    ''' (RefreshClearsTheListAndScansAgain checks this), so Enabled means the scans have finished.
    ''' </summary>
    Private Shared Function ScansDone(sRun As StartUp) As Boolean
        Return sRun.WaitFor(Function() sRun.Snapshot IsNot Nothing AndAlso sRun.Snapshot.myButton1.Enabled, 40)
    End Function

    <Fact>
    Public Sub StartUpOpensTheAccessPointWindowAndHidesItself()
        Dim sRun As New StartUp(Adapter, HomeNet)
        Assert.True(sRun.WaitFor(Function() sRun.Snapshot IsNot Nothing AndAlso sRun.Snapshot.Visible, 20))
        sRun.OnUi(Sub()
                      Assert.Equal("Wifi Channel Picker", sRun.Form.Label3.Text)
                      Assert.Equal("2.0.2.1", sRun.Form.Label4.Text)
                      Assert.Contains("Gathering User and Computer information...", sRun.Form.RichTextBox1.Text)
                      ' Form1 stays open but hidden by opacity 0 while the access-point window is
                      ' shown.
                      Assert.Equal(0, sRun.Form.Opacity)
                      Assert.False(sRun.Form.Button1.Visible)
                  End Sub)
        ' myButton3 on the snapshot window ends the whole program, so the UI thread finishes.
        sRun.OnUi(Sub() sRun.Snapshot.myButton3.PerformClick())
        Assert.True(sRun.Ended(20))
    End Sub

    <Fact>
    Public Sub ProgressStopsOnceTheCountReachesTheTotal()
        ' The shared counters are set so the count already equals the total. ProgressAndMessage
        ' must then leave both the count and the bar unchanged.
        Form1ProgressBar.IsRun = False
        Form1ProgressBar.intTotalMessages = 6
        Form1ProgressBar.intCount = 6
        Try
            Call New Form1ProgressBar().ProgressAndMessage(StartUpMessages.strFrGatheringUserandComputerinformation)
            Assert.Equal(6, Form1ProgressBar.intCount)
            Assert.Equal(0, My.Forms.Form1.ProgressBar1.Value)
        Finally
            ' Drops the default Form1 that the Value check created, so the next start builds a new
            ' one.
            My.Forms.Form1 = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub WithoutAdapterTheOkButtonEndsTheProgram()
        ' There is no adapter line, so no snapshot window opens and Snapshot stays Nothing.
        Dim sRun As New StartUp("ap | Lonely | 00:00:00:00:00:01 | 1 | -40 | OPEN | NONE | ERP")
        Assert.True(sRun.WaitFor(Function() sRun.Form.Button1.Visible, 20))
        sRun.OnUi(Sub()
                      Assert.Contains("No enabled and functioning WiFi adapter was found", sRun.Form.RichTextBox1.Text)
                      Assert.False(sRun.Form.ProgressBar1.Visible)
                      Assert.True(sRun.Form.Button1.Visible)
                      Assert.Null(sRun.Snapshot)
                  End Sub)
        sRun.OnUi(Sub() sRun.Form.Button1.PerformClick())
        Assert.True(sRun.Ended(20))
    End Sub

    <Fact>
    Public Sub FiveScansFillTheListMergedByMacAndAveraged()
        Dim sRun As New StartUp(Adapter, HomeNet, FiveGig, Weak)
        Assert.True(ScansDone(sRun))
        Dim sRows As List(Of String()) = Rows(sRun)
        sRun.OnUi(Sub()
                      Assert.Equal("2 objects", sRun.Snapshot.myToolStripStatusLabel1.Text)
                      Assert.False(sRun.Snapshot.myProgressBar1.Visible)
                  End Sub)
        ' FarAway is dropped, leaving HomeNet and Home5, which the status label counts as 2
        ' objects.
        Assert.Equal(2, sRows.Count)
        ' Sorted by signal, strongest first: RSSIs -50, -60, -50, -60, -50 give qualities 100 and 80.
        Dim sHome As String() = sRows(0)
        Assert.Equal("00:1a:2b:3c:4d:01", sHome(0))
        Assert.Equal("HomeNet", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrSSID)))
        ' Signal (100 + 80 + 100 + 80 + 100) / 5 = 92; RSSI (−50 − 60 − 50 − 60 − 50) / 5 = −54.
        Assert.Equal("92%", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrSignal)))
        Assert.Equal("-54", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrRSSI)))
        ' The five polls are merged into one row by MAC.
        Assert.Equal("5", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrNumberOfPolls)))
        Assert.Equal("6", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrChannel)))
        ' BandWidth holds the centre frequency in MHz: 2437 for channel 6, and 5180 for channel 36
        ' below.
        Assert.Equal("2437", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrBandWidth)))
        Assert.Equal("WPA2-Personal", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrAuthentication)))
        Assert.Equal("CCMP", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrEncryption)))
        Assert.Equal("802.11n", sHome(Column(sRun, TextsAccessPointIdentifiers.strFrRadiotype)))
        Dim sFive As String() = sRows(1)
        Assert.Equal("36", sFive(Column(sRun, TextsAccessPointIdentifiers.strFrChannel)))
        Assert.Equal("5180", sFive(Column(sRun, TextsAccessPointIdentifiers.strFrBandWidth)))
        Assert.Equal("802.11ac", sFive(Column(sRun, TextsAccessPointIdentifiers.strFrRadiotype)))
        ' Closing the snapshot window also ends the program.
        sRun.OnUi(Sub() sRun.Snapshot.Close())
        Assert.True(sRun.Ended(20))
    End Sub

    <Fact>
    Public Sub RefreshClearsTheListAndScansAgain()
        Dim sRun As New StartUp(Adapter, HomeNet)
        Assert.True(ScansDone(sRun))
        ' The refresh reads the rewritten air file: HomeNet is gone and Home5 is new.
        sRun.WriteAir(Adapter, FiveGig)
        sRun.OnUi(Sub()
                      sRun.Snapshot.myButton1.PerformClick()
                      ' This runs inside the same UI call, so it checks that the click disables
                      ' the button at once.
                      Assert.False(sRun.Snapshot.myButton1.Enabled)
                  End Sub)
        Assert.True(ScansDone(sRun))
        Dim sRows As List(Of String()) = Rows(sRun)
        Assert.Single(sRows)
        Assert.Equal("00:1a:2b:3c:4d:05", sRows(0)(0))
        ' Five polls, not more: the refresh starts counting anew.
        Assert.Equal("5", sRows(0)(Column(sRun, TextsAccessPointIdentifiers.strFrNumberOfPolls)))
        sRun.OnUi(Sub() sRun.Snapshot.myButton3.PerformClick())
        Assert.True(sRun.Ended(20))
    End Sub

    <Fact>
    Public Sub CancelStopsScanningAndClosesTheWlanHandle()
        Dim sRun As New StartUp(Adapter, HomeNet)
        Assert.True(sRun.WaitFor(Function() sRun.Snapshot IsNot Nothing AndAlso sRun.Snapshot.Visible, 20))
        ' Read before cancelling, while the handle is still open.
        Dim Handle As IntPtr = ClassInstances.FSMustHave.myWLANhandle
        sRun.OnUi(Sub() sRun.Snapshot.myButton3.PerformClick())
        Assert.True(sRun.Ended(20))
        ' Snapshot still returns the window, now disposed.
        Assert.True(sRun.Snapshot.IsDisposed)
        Assert.True(sRun.Form.IsDisposed)
        Dim Ptr As IntPtr
        ' A call on the saved handle gives 6 rather than ERROR_SUCCESS, showing that cancel closed
        ' it.
        Assert.Equal(6UI, WindowsApi.WlanEnumInterfaces(Handle, IntPtr.Zero, Ptr))
    End Sub
End Class
