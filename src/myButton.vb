''' <summary>
''' A button that finds its FormSecond lazily through FindForm. When clicked, it closes that form
''' only if its text equals the cancel interface text; any other text makes the click do nothing.
''' </summary>
Public Class myButton
    Inherits Button

    Dim myForm As FormSecond

    Public ReadOnly Property Form As FormSecond
        Get
            If IsNothing(myForm) Then myForm = CType(Me.FindForm, FormSecond)
            Return myForm
        End Get
    End Property

    Public BuildControl As New BuildControl(Me)

    Private Sub Button_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        DoButtonClick()
    End Sub

    Private Sub DoButtonClick()
        Try
            If Me.Text <> InterfaceTexts.strFrInterfaceCancel Then Exit Sub

            '1. Abbrechen - Button
            Form.Close()
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

End Class
