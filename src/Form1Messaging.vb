''' <summary>
''' Appends a message plus a line break to the RichTextBox of the default Form1 instance and
''' repaints it at once; an empty or Nothing message is dropped.
''' </summary>
Public Class Form1Messaging
    Private Form As Form1
    Public Sub New()
        Me.Form = My.Forms.Form1
    End Sub
    Public Sub AddMessage(strMessage As String)
        If ExitOnEmptyMessage(strMessage) Then Exit Sub
        DoAddMessage(strMessage)
    End Sub
    Private Sub DoAddMessage(strMessage As String)
        Form.RichTextBox1.AppendText(strMessage & vbCrLf)
        Form.RichTextBox1.Refresh()
    End Sub

    Private Function ExitOnEmptyMessage(strMessage As String) As Boolean
        If strMessage = String.Empty = False Then Exit Function
        Return True
    End Function
End Class
