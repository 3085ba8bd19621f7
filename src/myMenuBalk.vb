''' <summary>
''' Menu strip docked at the top and tied to a FormSecond. Load has MenuBalk add the items.
''' MenuStrip_Click serves both as the strip's Click handler and as the handler of each menu item,
''' and it passes the clicked item's text to MenuRedirect.
''' </summary>
Public Class myMenuBalk
	Inherits MenuStrip

#Region "constructor"
	Private ItemText As String
	Private myForm As FormSecond

	Public Sub New(ByVal sForm As FormSecond)
		Form = sForm
		Me.Location = New Point(0, 0)
		Me.Margin = New Padding(20)
		Me.Dock = DockStyle.Top
	End Sub
#End Region

#Region "load"
	Public Sub Load()
		Dim objMenubalk As New MenuBalk(Me)
		objMenubalk.LoadMstrip()
	End Sub

	Public Sub MenuStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
		Try
			' Only senders whose type is exactly ToolStripMenuItem are redirected. A click on the
			' strip itself has the strip as sender and is ignored.
			If sender.GetType Is GetType(ToolStripMenuItem) Then
				Dim objItem = DirectCast(sender, ToolStripMenuItem).Text
				Dim objRedirect As New MenuRedirect(Form)
				objRedirect.TextFunctions(objItem)
			End If
		Catch ex As Exception
			Dim objErcon As New ErrControl(ex)
			objErcon.FormErCon()
		End Try
	End Sub
#End Region

#Region "properties"
	Public Overloads Property Form As FormSecond
		Get
			If myForm Is Nothing Then
				myForm = DirectCast(MyBase.FindForm, FormSecond)
			End If
			Return myForm
		End Get
		Set(ByVal sValue As FormSecond)
			myForm = sValue
		End Set
	End Property
#End Region

End Class
