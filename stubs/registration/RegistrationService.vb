' Stand-in for the vendor's registration web service (Connect.aspx, Post.aspx, Cancel.aspx), a
' server that cannot be had here. It listens on 127.0.0.1 only and is reached as the HTTP proxy
' (http_proxy=http://127.0.0.1:PORT), so the program keeps its own addresses. Connect.aspx answers
' True; Post.aspx and Cancel.aspx answer 200 and are recorded, one line each, in the log file.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class RegistrationService
    Private Listener As TcpListener
    Private LogFile As String
    Private ConnectAnswer As String
    Private LogLock As New Object

    Public Sub New(intPort As Integer, strLogFile As String, Optional strConnectAnswer As String = "True")
        Listener = New TcpListener(IPAddress.Loopback, intPort)
        LogFile = strLogFile
        ConnectAnswer = strConnectAnswer
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Start()
        Listener.Start()
        Dim sThread As New Thread(AddressOf AcceptAll)
        sThread.IsBackground = True
        sThread.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
    End Sub

    Private Sub AcceptAll()
        Try
            Do
                Dim sClient As TcpClient = Listener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub() Answer(sClient))
            Loop
        Catch ex As SocketException
            ' Stopped.
        End Try
    End Sub

    Private Sub Answer(sClient As TcpClient)
        Using sClient
            Dim sStream As NetworkStream = sClient.GetStream()
            Dim sReader As New StreamReader(sStream)
            Dim strRequest As String = sReader.ReadLine()
            Dim strHeader As String = sReader.ReadLine()
            Do While Not String.IsNullOrEmpty(strHeader)
                strHeader = sReader.ReadLine()
            Loop
            Dim strStatus As String = "200 OK"
            Dim strBody As String = String.Empty
            Dim sParts As String() = If(strRequest, String.Empty).Split(" "c)
            If sParts.Length < 3 Then
                strStatus = "400 Bad Request"
            Else
                Dim sUri As New Uri(New Uri("http://localhost/"), sParts(1))
                Dim strPage As String = sUri.AbsolutePath.Substring(sUri.AbsolutePath.LastIndexOf("/"c) + 1).ToLowerInvariant()
                Select Case strPage
                    Case "connect.aspx"
                        strBody = ConnectAnswer
                    Case "post.aspx", "cancel.aspx"
                        Record(strPage, sUri.Query)
                    Case Else
                        strStatus = "404 Not Found"
                End Select
            End If
            Dim sBody As Byte() = Text.Encoding.UTF8.GetBytes(strBody)
            Dim sHead As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & strStatus & vbCrLf & "Content-Type: text/plain" & vbCrLf &
                                                               "Content-Length: " & sBody.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            sStream.Write(sHead, 0, sHead.Length)
            sStream.Write(sBody, 0, sBody.Length)
        End Using
    End Sub

    ''' <summary>
    ''' One line a call: the page, then each query value decoded, the e-mail without its quotes.
    ''' </summary>
    Private Sub Record(strPage As String, strQuery As String)
        Dim strLine As String = strPage
        For Each strPair As String In strQuery.TrimStart("?"c).Split("&"c)
            Dim intEquals As Integer = strPair.IndexOf("="c)
            If intEquals < 0 Then Continue For
            strLine &= " " & strPair.Substring(0, intEquals) & "=" & Uri.UnescapeDataString(strPair.Substring(intEquals + 1)).Trim(""""c)
        Next
        SyncLock LogLock
            File.AppendAllText(LogFile, strLine & Environment.NewLine)
        End SyncLock
    End Sub
End Class
