''' <summary>
''' Adds the thirteen column headers of a snapshot list view in display order. Each header carries
''' an access-point identifier text, and some have a fixed width. The list view and form type are
''' supplied once in the constructor, and DoBuildListView then appends the columns.
''' </summary>
Public Class DefaultSnapshotItemColumns
	Private IsDone As Boolean
	Private ListView As myListviewSnapshotItem
	Private FormType As BuildType

	Public Sub New(ByVal sListView As myListviewSnapshotItem, ByVal sFormType As BuildType)
		ListView = sListView
		FormType = sFormType
	End Sub

	''' <summary>
	''' Columns are appended, not replaced, so a second call adds the whole set again.
	''' myListviewItemSnapshotItem.AddColumnItems fills each row's subitems by walking these
	''' headers, so their order here sets the subitem order there. The first column shows the item's
	''' own text.
	''' </summary>
	Public Sub DoBuildListView()
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrLineOfSightMacAddress))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrSSID))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrSignal, 60))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrChannel, 60))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrDistanceInMeters, 70))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrAuthentication, 100))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrEncryption, 100))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrNetworkType, 100))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrRadiotype, 70))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrBandWidth, 70))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrRSSI, 70))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrNumberOfPolls, 70))
		ListView.Columns.Add(New myListViewColumnHeader(TextsAccessPointIdentifiers.strFrTransmitPower, 70))
	End Sub

End Class
