''' <summary>
''' Runs a fresh evaluation for each of the user's access points, and each one appends its own
''' report section to the same form; an empty list writes nothing.
''' </summary>
Public Class EvaluateAccessPoints

    'Get form
    Public Form As FormSecond

    'Constructor
    Public Sub New(ByVal sForm As FormSecond)
        'Set form
        Form = sForm
    End Sub

    Public Sub Handle()
        For Each sAccessPoint As TranslatedAccessPoint In Lists.FrListOfMyAccessPoints
            'Handle all requests
            Call New EvaluateAccessPoint(Form, sAccessPoint).Handle()
        Next
    End Sub

End Class
