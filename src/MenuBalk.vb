''' <summary>
''' Builds the menu bar's items. The constructor takes the form and the click handler from the given
''' myMenuBalk. LoadMstrip then adds a Help menu whose About entry sends its clicks back to that
''' handler.
''' </summary>
Public Class MenuBalk
	Private Ehandler As EventHandler
	Private Form As FormSecond
	Private FormType As BuildType
	Private MenuStrip As myMenuBalk
	Private IsRestricted As Boolean

	Public Sub New(ByVal sMenuStrip As myMenuBalk)
		Try
			Form = sMenuStrip.Form
			FormType = Form.FormType
			MenuStrip = sMenuStrip
			Ehandler = AddressOf sMenuStrip.MenuStrip_Click
		Catch ex As Exception
			Dim objErcon As New ErrControl(ex)
			objErcon.FormErCon()
		End Try
	End Sub

	Public Sub LoadMstrip()
		Help()
	End Sub

	Private Sub Help()
		Dim objHelp As New ToolStripMenuItem(TextsMenu.strFrMenuHelp)
		objHelp.DropDownItems.Add(TextsMenu.strFrMenuAbout, Nothing, Ehandler)
		MenuStrip.Items.Add(objHelp)
	End Sub

End Class
