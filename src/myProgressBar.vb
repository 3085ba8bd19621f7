''' <summary>
''' Progress bar that is 10 pixels high and hidden at creation. It has a BuildControl bound to
''' itself and finds its FormSecond through FindForm, cached once found.
''' </summary>
Public Class myProgressBar
	Inherits ProgressBar

	Public BuildControl As New BuildControl(Me)
	Private myForm As FormSecond

	Public Sub New()
		Me.Height = 10
		Me.Visible = False
	End Sub

	Public Overloads ReadOnly Property Form As FormSecond
		Get
			If myForm Is Nothing Then
				myForm = DirectCast(MyBase.FindForm, FormSecond)
			End If
			Return myForm
		End Get
	End Property

End Class
