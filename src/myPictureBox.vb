''' <summary>
''' PictureBox carrying a BuildControl bound to itself. Its FormSecond is found through FindForm and
''' cached once found.
''' </summary>
Public Class myPictureBox
	Inherits PictureBox

	Public BuildControl As New BuildControl(Me)
	Private myForm As FormSecond

	Public Overloads ReadOnly Property Form As FormSecond
		Get
			If myForm Is Nothing Then
				myForm = DirectCast(MyBase.FindForm, FormSecond)
			End If
			Return myForm
		End Get
	End Property

End Class
