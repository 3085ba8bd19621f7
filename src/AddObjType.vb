''' <summary>
''' Pairs an internal object-type name with the display name shown for it.
''' </summary>
<Serializable> _
Public Class AddObjType

  Public PropName As String
  Public PopularName As String

  Sub New(strPropName As String, strPopularName As String)
    PropName = strPropName
    PopularName = strPopularName
  End Sub

End Class
