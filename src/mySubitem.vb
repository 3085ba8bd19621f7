' List view subitem carrying an AddProp. Its identifier lets a row match the subitem to a column
' header.
Option Strict On

Public Class mySubItem
	Inherits ListViewItem.ListViewSubItem

#Region "priv fields"
	Public PropData As AddProp
#End Region

	Public Sub New(ByVal sText As String, ByVal sIdentifier As String)
		Me.Text = sText
		PropData = New AddProp(sIdentifier)
	End Sub

	Public Sub New(ByVal sText As String, ByVal sPropData As AddProp)
		Me.Text = sText
		PropData = sPropData
	End Sub

End Class
