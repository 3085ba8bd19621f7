''' <summary>
''' The program started once, with its five scans done, for the window jobs 6 to 9 and 12.
''' </summary>
Public Class ScannedProgram
    Implements IDisposable
    ''' <summary>
    ''' The program starts with a test adapter and three access points. Each line holds the name,
    ''' MAC, channel and signal, separated by bars. Channels 6 and 11 are 2.4 GHz and 36 is 5 GHz.
    ''' The signals of -45, -60 and -70 set the default order 6, 36, 11.
    ''' </summary>
    Public Run As New StartUp("adapter | Test WiFi adapter",
                              "ap | HomeNet | 00:1a:2b:3c:4d:01 | 6 | -45 | RSNA_PSK | CCMP | HT",
                              "ap | Office | f0:9f:c2:11:22:33 | 11 | -70 | WPA_PSK | TKIP | ERP",
                              "ap | Home5 | 00:1a:2b:3c:4d:05 | 36 | -60 | RSNA_PSK | CCMP | VHT")

    Public Sub New()
        ' Waits up to 40 units for the main window to exist with its first button enabled, which
        ' marks the end of scanning. If the wait runs out, building the fixture fails.
        Assert.True(Run.WaitFor(Function() Run.Snapshot IsNot Nothing AndAlso Run.Snapshot.myButton1.Enabled, 40))
    End Sub

    Public ReadOnly Property List As myListviewSnapshotItem
        Get
            Return Run.Snapshot.myListviewSnapshotItem1
        End Get
    End Property

    Public Function Row(strMac As String) As myListviewItemSnapshotItem
        ' Rows are matched by their text, the MAC address. First throws if no row matches, so a
        ' missing access point fails the test at once.
        Return List.Items.Cast(Of myListviewItemSnapshotItem).First(Function(i) i.Text = strMac)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the main window through the UI thread, then gives the program 20 units to end.
        Run.OnUi(Sub() Run.Snapshot.Close())
        Run.Ended(20)
    End Sub
End Class

Public Class WindowTests
    Implements IClassFixture(Of ScannedProgram)
    Private Program As ScannedProgram
    Private Run As StartUp

    Public Sub New(sProgram As ScannedProgram)
        Program = sProgram
        Run = sProgram.Run
        ' Runs before each test while the fixture is shared, clearing every check so a row checked
        ' by an earlier test cannot carry over.
        Run.OnUi(Sub()
                     For Each sItem As ListViewItem In Program.List.Items
                         sItem.Checked = False
                     Next
                 End Sub)
    End Sub

    Private Function Channels() As String
        Dim strChannels As String = String.Empty
        ' The string is filled inside the UI-thread lambda and read after OnUi returns. After the
        ' scans it yields "6,36,11".
        Run.OnUi(Sub() strChannels = String.Join(",", From sItem As myListviewItemSnapshotItem In Program.List.Items Select sItem.Data.Channel))
        Return strChannels
    End Function

    Private Sub ClickColumn(intColumn As Integer)
        ' OnColumnClick is not public on ListView, so reflection raises it with the given column
        ' index, as a header click would.
        Dim sOnColumnClick = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Run.OnUi(Sub() sOnColumnClick.Invoke(Program.List, New Object() {New ColumnClickEventArgs(intColumn)}))
    End Sub

    <Fact>
    Public Sub ColumnClicksSortAscendingThenDescending()
        ' After the scans: signal, strongest first.
        Assert.Equal("6,36,11", Channels())
        ' Column 3 holds the channel. The first click sorts ascending to 6,11,36, and a second
        ' click on the same column reverses it to 36,11,6.
        ClickColumn(3)
        Assert.Equal("6,11,36", Channels())
        ClickColumn(3)
        Assert.Equal("36,11,6", Channels())
        ' A header sort leaves DontOrder true, and clicking a different column, 2, turns it back
        ' to false.
        Run.OnUi(Sub() Assert.True(Program.List.DontOrder))
        ClickColumn(2)
        Run.OnUi(Sub() Assert.False(Program.List.DontOrder))
    End Sub

    <Fact>
    Public Sub CheckingARowUnchecksTheOthersAndEnablesEvaluate()
        Run.OnUi(Sub()
                     ' The second button is enabled once a row is checked. Checking another row
                     ' unchecks the first, so at most one row stays checked, and clearing that row
                     ' disables the button again.
                     Program.Row("00:1a:2b:3c:4d:01").Checked = True
                     Assert.True(Run.Snapshot.myButton2.Enabled)
                     Program.Row("f0:9f:c2:11:22:33").Checked = True
                     Assert.False(Program.Row("00:1a:2b:3c:4d:01").Checked)
                     Assert.Equal(1, Program.List.CheckedItems.Count)
                     Program.Row("f0:9f:c2:11:22:33").Checked = False
                     Assert.False(Run.Snapshot.myButton2.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub EvaluateOpensTheEvaluationOfTheCheckedAccessPoint()
        Run.OnUi(Sub()
                     Program.Row("00:1a:2b:3c:4d:01").Checked = True
                     Run.Snapshot.myButton2.PerformClick()
                 End Sub)
        ' Windows are found by their title, which here begins with a space.
        Dim sEvaluation As FormSecond = Run.OpenWindow(" Evaluation")
        Assert.NotNull(sEvaluation)
        Run.OnUi(Sub()
                     Assert.Contains("'HomeNet' with mac address '00:1a:2b:3c:4d:01'", sEvaluation.myRichTextbox1.Text)
                     ' The other 2.4 GHz access point sits on 11, the 5 GHz one is left out.
                     Assert.Contains("Best channels:1 or 6", sEvaluation.myRichTextbox1.Text)
                     Assert.DoesNotContain("Neighbour who owns", sEvaluation.myRichTextbox1.Text)
                     ' The first button of the evaluation window disposes it.
                     sEvaluation.myButton1.PerformClick()
                     Assert.True(sEvaluation.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Public Sub EvaluateRefusesAFiveGigAccessPoint()
        Run.OnUi(Sub() Program.Row("00:1a:2b:3c:4d:05").Checked = True)
        ' The click is queued with OnUiLater rather than run with OnUi, so the test thread can go
        ' on to look for the box it opens.
        Run.OnUiLater(Sub() Run.Snapshot.myButton2.PerformClick())
        Dim sBox As FormSecond = Run.OpenWindow(" Information")
        Assert.NotNull(sBox)
        Run.OnUi(Sub()
                     Assert.Contains("2.4 GHZ band", sBox.myTextbox1.Text)
                     sBox.myButton1.PerformClick()
                 End Sub)
        ' The box counts as closed once it is either disposed or hidden.
        Assert.True(Run.WaitFor(Function() sBox.IsDisposed OrElse Not sBox.Visible, 10))
        ' Refusing the 5 GHz access point must leave no evaluation window open.
        Assert.Null(Application.OpenForms.OfType(Of FormSecond).FirstOrDefault(Function(f) f.Text = " Evaluation"))
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductAndOkClosesIt()
        ' The first entry under the first menu opens the About window.
        Run.OnUi(Sub() CType(Run.Snapshot.myMenStrip1.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick())
        Dim sAbout As FormSecond = Run.OpenWindow(" About Wifi Channel Picker")
        Assert.NotNull(sAbout)
        Run.OnUi(Sub()
                     Assert.Contains("is a product of MitaBex", sAbout.myLabel1.Text)
                     Assert.Equal("Wifi Channel Picker", sAbout.myLabel4.Text)
                     Assert.Equal("Version 2.0.2.1", sAbout.myLabel5.Text)
                     Assert.Equal("Release Date: 24 september 2015", sAbout.myLabel7.Text)
                     Assert.Contains("MitaBex", sAbout.myLabel6.Text)
                     Assert.StartsWith("This is a free tool.", sAbout.myLabel3.Text)
                     sAbout.myButton1.PerformClick()
                     Assert.True(sAbout.IsDisposed)
                 End Sub)
    End Sub

    <Fact>
    Public Sub KnownErrorsOpenTheErrorBoxOthersStayQuiet()
        Run.OnUi(Sub() Call New ErrControl(New InvalidOperationException("Something else"), Run.Snapshot).FormErCon())
        Run.OnUiLater(Sub() Call New ErrControl(New UnauthorizedAccessException("Access denied"), Run.Snapshot).FormErCon())
        Dim sBox As FormSecond = Run.OpenWindow(" Error")
        Assert.NotNull(sBox)
        Run.OnUi(Sub()
                     Assert.Equal(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, sBox.myTextbox1.Text)
                     Assert.Equal(1, Application.OpenForms.OfType(Of FormSecond).Count(Function(f) f.Text = " Error"))
                     sBox.myButton1.PerformClick()
                 End Sub)
        Assert.True(Run.WaitFor(Function() sBox.IsDisposed OrElse Not sBox.Visible, 10))
    End Sub
End Class
