''' <summary>
''' Text box with a BuildControl bound to itself and a default regular 8.25-point font in the family
''' named by SystemFonts.strFrFontSansSerif. Its FormSecond is found through FindForm and cached
''' once found.
''' </summary>
Public Class myTextbox
    Inherits TextBox

	Public BuildControl As New BuildControl(Me)
	Private myForm As FormSecond

	Public Sub New()
		Me.Font = New System.Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
