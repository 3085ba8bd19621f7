''' <summary>
''' Turns a clicked menu item's text into an action. The homepage text opens
''' Startup.strFrHomePageUrl through the shell with Process.Start. The about text builds a new
''' FormSecond of the about type with the stored form as its asking form. Empty text returns at
''' once, and texts matching neither Select Case do nothing. Exceptions go to ErrControl without a
''' form.
''' </summary>
Public Class MenuRedirect
    Private Form As FormSecond

    Public Sub New(ByVal sForm As FormSecond)
        Try
            Form = sForm
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

    Public Sub TextFunctions(ByVal strMenuItemText As String)
        Try
            If strMenuItemText = String.Empty Then 'Because of obf
                Exit Sub
            End If

            DoText(strMenuItemText)
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

    Private Sub DoText(ByVal strMenuItemText As String)
        DoUrls(strMenuItemText)
        DoOpenForm(strMenuItemText)
    End Sub

    Private Sub DoUrls(ByVal strMenuItemText As String)
        Select Case strMenuItemText
            Case TextsMenu.strFrMenuHomepage
                Call Process.Start(Startup.strFrHomePageUrl)
        End Select
    End Sub

    Private Sub DoOpenForm(ByVal strMenuItemText As String)
        Select Case strMenuItemText
            Case TextsMenu.strFrMenuAbout
                Call OpenForm(NoObfFormTypes.strFrFormAboutAndMe)
        End Select
    End Sub

    Private Sub OpenForm(ByVal strFormType As String)
        Call New FormSecond(Form).BuildForm(strFormType)
    End Sub
End Class
