Imports System.Threading

''' <summary>
''' Starts the program as My.Application does (Form1 as main form) on a UI thread of its own, with
''' the stand-in adapter hearing the air written to a temporary file.
''' </summary>
Public Class StartUp
    ''' <summary>
    ''' The registration web service is reached through this proxy; nothing listens here by default.
    ''' </summary>
    Public Shared Proxy As String = "http://127.0.0.1:1"
    Public Form As Form1
    Public AirFile As String = IO.Path.GetTempFileName()
    Private UiThread As Thread

    Public Sub New(ParamArray strAir As String())
        WriteAir(strAir)
        Environment.SetEnvironmentVariable("WLANAPI_AIR", AirFile)
        ClassInstances.FSMustHave = New MustHave
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(Proxy)
        Objects.FrFirstFormSecond = Nothing
        Form1ProgressBar.IsRun = False
        Form1ProgressBar.intCount = 0
        Dim Created As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                  Form = My.Forms.Form1
                                  Created.Set()
                                  Application.Run(Form)
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
        Created.WaitOne()
        Assert.True(WaitFor(Function() Form.IsHandleCreated AndAlso Form.Visible, 20))
    End Sub

    Public Sub WriteAir(ParamArray strAir As String())
        IO.File.WriteAllLines(AirFile, strAir)
    End Sub

    ''' <summary>
    ''' Polls a condition on the UI thread until it holds or the time runs out.
    ''' </summary>
    Public Function WaitFor(sCondition As Func(Of Boolean), intSeconds As Integer) As Boolean
        Dim Deadline As Date = Date.Now.AddSeconds(intSeconds)
        Do
            If Form IsNot Nothing AndAlso Form.IsHandleCreated AndAlso Not Form.IsDisposed Then
                Try
                    If CBool(Form.Invoke(sCondition)) Then Return True
                Catch ex As Exception
                    ' Not built yet, or closed already.
                End Try
            End If
            If Date.Now > Deadline Then Return False
            Thread.Sleep(100)
        Loop
    End Function

    Public Sub OnUi(sAction As Action)
        Form.Invoke(sAction)
    End Sub

    ''' <summary>
    ''' For actions that open a modal box: returns at once, and the box is found with OpenWindow.
    ''' </summary>
    Public Sub OnUiLater(sAction As Action)
        Form.BeginInvoke(sAction)
    End Sub

    Public Function OpenWindow(strTitle As String) As FormSecond
        Dim sFound As FormSecond = Nothing
        WaitFor(Function()
                    sFound = Application.OpenForms.OfType(Of FormSecond).FirstOrDefault(Function(f) f.Text = strTitle AndAlso f.Visible)
                    Return sFound IsNot Nothing
                End Function, 20)
        Return sFound
    End Function

    Public ReadOnly Property Snapshot As FormSecond
        Get
            Return Objects.FrFirstFormSecond
        End Get
    End Property

    Public Function Ended(intSeconds As Integer) As Boolean
        Return UiThread.Join(intSeconds * 1000)
    End Function
End Class
