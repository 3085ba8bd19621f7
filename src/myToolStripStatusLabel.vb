''' <summary>
''' Status label showing how many rows a snapshot list view holds. It uses the singular text for
''' exactly one row and the plural text for zero or more than one.
''' </summary>
Public Class myToolStripStatusLabel
    Inherits ToolStripStatusLabel


    Public Sub DisplayText(ByVal sListView As myListviewSnapshotItem)
		DisplayText(sListView.Items.Count)
	End Sub

    Private Sub DisplayText(ByVal sCount As Integer)
		Try
			' A negative count matches no case and leaves the text unchanged.
			Select Case sCount
				Case 0
					Me.Text = InterfaceTexts.strFrInterfaceCountObjects(sCount.ToString)
				Case 1
					Me.Text = InterfaceTexts.strFrInterfaceCountObject(sCount.ToString)
				Case Is > 1
					Me.Text = InterfaceTexts.strFrInterfaceCountObjects(sCount.ToString)
			End Select
		Catch ex As Exception
			Dim objErcon As New ErrControl(ex)
			objErcon.FormErCon()
		End Try
	End Sub

End Class
