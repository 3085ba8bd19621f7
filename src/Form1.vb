''' <summary>
''' On load, names the current thread as the root thread, then hands the form to a new FormPlus,
''' whose Start runs the start-up steps and sets IsOpen.
''' </summary>
Public Class Form1

#Region "Declarations"
    Public cThread As Threading.Thread
    Public IsOpen As Boolean
#End Region

#Region "start-up"
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetThread()
        SetType()
    End Sub

    Private Sub SetThread()
        cThread = Threading.Thread.CurrentThread
        cThread.Name = Threads.strFrRootThread
    End Sub

    Private Sub SetType()
        Dim sFormPlus As New FormPlus(Me)
        sFormPlus.Start()
    End Sub
#End Region

End Class
