''' <summary>
''' Prepares an already built FormSecond as the evaluation window. It hooks the form's first button
''' to close it, sets the title, writes the report for every own access point, then shows the form
''' modelessly. The report is written before Show, so an exception reaching Load leaves the form
''' hidden and goes to ErrControl.
''' </summary>
Public Class FormEvaluate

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
            Call LoadRichText()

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
        Form.Text = SymbolsCharacter.strFrCharSpace & InterfaceTexts.strFrInterfaceEvaluation
    End Sub

    Private Sub LoadRichText()
        Call New EvaluateAccessPoints(Form).Handle()
    End Sub

#Region "Form events"

    Private Sub ButtonOk(ByVal sender As Object, ByVal e As EventArgs)
        'Close this form
        Form.Close()
    End Sub

#End Region

End Class
