' Shows one translated access point as a list view row. The constructor sets the MAC as the row
' text, an image chosen by signal strength and the check box from line of sight. AddItems rebuilds
' the subitems to follow the columns of a given list view. It takes them from a list of
' identifier-tagged values that is built from Data on first use and then kept.
Option Explicit On
Option Strict On
Option Infer Off

Public Class myListviewItemSnapshotItem
	Inherits ListViewItem

#Region "private vars"
	''' <summary>
	''' Data is only read in the constructor and when a list is first built. Later changes to it
	''' reach neither the image, the check state nor the cached values.
	''' </summary>
	Public Data As TranslatedAccessPoint			' Data	
	Public Objcategory As String
#End Region

#Region "constructor"
	Public Sub New(ByVal sData As TranslatedAccessPoint)
		Me.Data = sData
		Me.Text = sData.Mac        ' set tekst
		Me.Objcategory = ObjectTypes.strFrObjTypeAccessPoint
		Me.SetImagekey()
		Me.SetLineOfSight()
	End Sub
#End Region

#Region "set gui items"
	Private Sub SetImagekey()
		' A signal of 80 gives green and 50 gives orange. Exactly 75 falls to orange, and 25 or
		' below gives red.
		If Data.Signal > 75 Then
			Me.ImageKey = ImageKeys.strFrImgKeyAccessPointGreen
		ElseIf Me.Data.Signal > 25 Then
			Me.ImageKey = ImageKeys.strFrImgKeyAccessPointOrange
		Else
			Me.ImageKey = ImageKeys.strFrImgKeyAccessPointRed
		End If
	End Sub

	Private Sub SetLineOfSight()
		Me.Checked = Me.Data.IsLineOfSight
	End Sub
#End Region

#Region "add items"
	''' <summary>
	''' Returns Me so the caller can add the rebuilt row directly. If an exception is reported
	''' through ErrControl, the row is still returned, possibly with only some of its subitems.
	''' </summary>
	Public Function AddItems(ByVal sListview As myListviewSnapshotItem) As myListviewItemSnapshotItem
		Try
			ClearSubItems()
			AddColumnItems(sListview)
		Catch ex As Exception
			Dim objErcon As New ErrControl(ex)
			objErcon.FormErCon()
		End Try
		Return Me
	End Function

	Private Sub ClearSubItems()
		' Walks down from the last index so that each removal leaves the indexes still to visit
		' unchanged. It stops at 1 because subitem 0 of a ListViewItem holds the item's own Text.
		For i As Integer = Me.SubItems.Count - 1 To 1 Step -1
			Me.SubItems.RemoveAt(i)
		Next
	End Sub

	Private Sub AddColumnItems(ByVal sListview As myListviewSnapshotItem)
		For Each objColumn As myListViewColumnHeader In sListview.Columns
			' Column 0 is skipped because it shows the item Text. Each other column appends the
			' first subitem whose identifier matches. A column with no match appends nothing, so
			' the later values land one column further left.
			If objColumn.Index <> 0 Then
				For Each objSubItem As mySubItem In ListOfSubitems
					If objColumn.PropData.Identifier = objSubItem.PropData.Identifier Then
						Me.SubItems.Add(objSubItem)
						Exit For
					End If
				Next
			End If
		Next
	End Sub
#End Region

#Region "list of subitems"
	Private myListOfSubitems As List(Of mySubItem)
	''' <summary>
	''' Built once on first access. Every later AddItems call attaches these same subitem instances
	''' again instead of fresh values.
	''' </summary>
	Public ReadOnly Property ListOfSubitems As List(Of mySubItem)
		Get
			If myListOfSubitems Is Nothing Then
				myListOfSubitems = New List(Of mySubItem)
				AddSubitems()
			End If
			Return myListOfSubitems
		End Get
	End Property

	''' <summary>
	''' If a step throws, the list keeps the entries added before it. It is never refilled, because
	''' the property only builds it while it is Nothing.
	''' </summary>
	Private Sub AddSubitems()
		Try
			myListOfSubitems.Add(New mySubItem(Data.Mac, TextsAccessPointIdentifiers.strFrLineOfSightMacAddress))
			myListOfSubitems.Add(New mySubItem(Data.SSID, TextsAccessPointIdentifiers.strFrSSID))
			myListOfSubitems.Add(New mySubItem(Me.Data.Authentication, TextsAccessPointIdentifiers.strFrAuthentication))
			myListOfSubitems.Add(New mySubItem(Me.Data.Encryption, TextsAccessPointIdentifiers.strFrEncryption))
			myListOfSubitems.Add(New mySubItem(Me.Data.Networktype, TextsAccessPointIdentifiers.strFrNetworkType))
			myListOfSubitems.Add(New mySubItem(Me.Data.Channel, TextsAccessPointIdentifiers.strFrChannel))
			myListOfSubitems.Add(New mySubItem(Me.Data.Radiotype, TextsAccessPointIdentifiers.strFrRadiotype))
			myListOfSubitems.Add(New mySubItem(Me.Data.BandWidth.ToString, TextsAccessPointIdentifiers.strFrBandWidth))
			myListOfSubitems.Add(New mySubItem(Me.Data.Percentage, TextsAccessPointIdentifiers.strFrSignal))
			' RSSI is rounded to a whole number, and distance and transmit power to two decimals,
			' so 3.14159 shows as 3.14. The poll count is the number of stored RSSI readings.
			myListOfSubitems.Add(New mySubItem(Math.Round(Me.Data.RSSI, 0).ToString, TextsAccessPointIdentifiers.strFrRSSI))
			myListOfSubitems.Add(New mySubItem(Math.Round(Me.Data.Distance, 2).ToString, TextsAccessPointIdentifiers.strFrDistanceInMeters))
			myListOfSubitems.Add(New mySubItem(Me.Data.ListOfRSSIs.Count.ToString, TextsAccessPointIdentifiers.strFrNumberOfPolls))
			myListOfSubitems.Add(New mySubItem(Math.Round(Me.Data.TransmitPower, 2).ToString, TextsAccessPointIdentifiers.strFrTransmitPower))
		Catch ex As Exception
			Dim objErcon As New ErrControl(ex)
			objErcon.FormErCon()
		End Try
	End Sub
#End Region

#Region "list of griditems"
	Private myListOfGriditems As List(Of mySubItem)
	Public ReadOnly Property ListOfGriditems As List(Of mySubItem)
		Get
			If myListOfGriditems Is Nothing Then
				myListOfGriditems = New List(Of mySubItem)
				AddListOfGriditems()
			End If
			Return myListOfGriditems
		End Get
	End Property

	Private Sub AddListOfGriditems()
		Try
			myListOfGriditems.Add(New mySubItem(Data.Mac, TextsAccessPointIdentifiers.strFrLineOfSightMacAddress))
			myListOfGriditems.Add(New mySubItem(Data.SSID, TextsAccessPointIdentifiers.strFrSSID))
			myListOfGriditems.Add(New mySubItem(Me.Data.Authentication, TextsAccessPointIdentifiers.strFrAuthentication))
			myListOfGriditems.Add(New mySubItem(Me.Data.Encryption, TextsAccessPointIdentifiers.strFrEncryption))
			myListOfGriditems.Add(New mySubItem(Me.Data.Networktype, TextsAccessPointIdentifiers.strFrNetworkType))
			myListOfGriditems.Add(New mySubItem(Me.Data.Channel, TextsAccessPointIdentifiers.strFrChannel))
			myListOfGriditems.Add(New mySubItem(Me.Data.Radiotype, TextsAccessPointIdentifiers.strFrRadiotype))
			myListOfGriditems.Add(New mySubItem(Me.Data.BandWidth.ToString, TextsAccessPointIdentifiers.strFrBandWidth))
			myListOfGriditems.Add(New mySubItem(Me.Data.Percentage, TextsAccessPointIdentifiers.strFrSignal))
			myListOfGriditems.Add(New mySubItem(Math.Round(Me.Data.RSSI, 0).ToString, TextsAccessPointIdentifiers.strFrRSSI))
			myListOfGriditems.Add(New mySubItem(Math.Round(Me.Data.Distance, 2).ToString, TextsAccessPointIdentifiers.strFrDistanceInMeters))
			myListOfGriditems.Add(New mySubItem(Me.Data.ListOfRSSIs.Count.ToString, TextsAccessPointIdentifiers.strFrNumberOfPolls))
			myListOfGriditems.Add(New mySubItem(Math.Round(Me.Data.TransmitPower, 2).ToString, TextsAccessPointIdentifiers.strFrTransmitPower))
		Catch ex As Exception
			Dim objErcon As New ErrControl(ex)
			objErcon.FormErCon()
		End Try
	End Sub
#End Region

End Class
