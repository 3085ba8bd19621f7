''' <summary>
''' Prepares an already built FormSecond as the About window. It hooks the form's first button to
''' close it, sets the title with a leading space and the label text, then shows the form
''' modelessly. A failure in any step skips the rest, including Show, and goes to ErrControl.
''' </summary>
Public Class FormAboutMe

    'Get form
    Public Form As FormSecond

    'Constructor
    Public Sub New(ByVal sForm As FormSecond)
        'Set form
        Form = sForm
    End Sub

    Public Sub Load()
        Try
            'Add event handlers
            Call AddHandlers()

            'Load text
            Call LoadText()
            Call LoadLabel()

            'Show the form
            Form.Show()

        Catch ex As Exception
            Call New ErrControl(ex, Form).FormErCon()
        End Try

    End Sub

    'Add event handlers
    Private Sub AddHandlers()
        AddHandler Form.myButton1.Click, AddressOf ButtonOk
    End Sub

    Private Sub LoadText()
        Form.Text = SymbolsCharacter.strFrCharSpace & InterfaceTexts.strFrInterfaceAboutTool
    End Sub

    Private Sub LoadLabel()
        Form.myLabel3.Text = InterfaceTexts.strFrInterfaceThisisaFreewareTool
    End Sub

#Region "Form events"

    Private Sub ButtonOk(ByVal sender As Object, ByVal e As EventArgs)
        'Close this form
        Form.Close()
    End Sub

#End Region
End Class
