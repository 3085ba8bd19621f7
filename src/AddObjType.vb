''' <summary>
''' Pairs a category key matched against ObjCategory with the name Type returns.
''' </summary>
<Serializable> _
Public Class AddObjType

  Public PropName As String
  Public PopName As String

  Sub New(strPropName As String, strPopName As String)
    PropName = strPropName
    PopName = strPopName
  End Sub

End Class
