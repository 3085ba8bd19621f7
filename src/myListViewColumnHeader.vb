''' <summary>
''' A list view column header that sets its text and its width, 170 when none is given, and attaches
''' an AddProp built from the same identifier.
''' </summary>
Public Class myListViewColumnHeader
    Inherits ColumnHeader

    Public PropData As AddProp

    Public Sub New(ByVal strIdentifier As String)
        Me.Text = strIdentifier
        Me.Width = 170
        PropData = New AddProp(strIdentifier)
    End Sub

    Public Sub New(ByVal strIdentifier As String, ByVal sWidth As Integer)
        Me.Text = strIdentifier
        Me.Width = sWidth
        PropData = New AddProp(strIdentifier)
    End Sub
End Class
