''' <summary>
''' An auto-sizing link label whose click opens a web page with Process.Start, choosing the address
''' by comparing its text with menu and interface texts.
''' </summary>
Public Class myLinkLabel
    Inherits LinkLabel

    Dim myform As FormSecond
    Public ReadOnly Property Form() As FormSecond
        Get
            If IsNothing(myform) Then myform = CType(Me.FindForm, FormSecond)
            Return myform
        End Get
    End Property

    Public BuildControl As New BuildControl(Me)
    Public IsTool As Boolean
    Public ProdName As String
    Public FileName As String

    Public Sub New()
        Me.AutoSize = True
    End Sub

    Private Sub myLinkLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Try
            ' Text matching no branch makes the click do nothing.
            If Text = TextsMenu.strFrMenuHomepage Then
                Process.Start(Startup.strFrHomePageUrl)
            ElseIf Text = InterfaceControlTexts.strFrInterfaceSupport Then
                Process.Start(Startup.strFrSupportPageUrl)
            ElseIf Text = InterfaceTexts.strFrInterfaceMoreInformation Then
                Process.Start(Startup.strFrSupportPageUrl)
            ElseIf Text = TextsMenu.strFrMenuWifiGroundRules Then
                Process.Start(Startup.strFrFreeWarePageUrl)
            End If
        Catch ex As Exception
            ' Errors from starting the process are reported rather than thrown.
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

End Class
