''' <summary>
''' Holds one named property entry: a display name, an identifier and a TypeCode, plus free-form new
''' and input values and Win32-related fields. The string properties never return Nothing and Type
''' never returns TypeCode.Empty. On first read, the getters swap those for an empty string or
''' TypeCode.String.
''' </summary>
Public Class AddProp

    Sub New()
        myPropName = String.Empty
        myIdentifier = String.Empty
        myType = TypeCode.String
    End Sub
    ''' <summary>
    ''' Copies only the name, identifier and type fields. NewValue, InputValue, WIN32Name, NodeText
    ''' and IsWIN32 keep their defaults.
    ''' </summary>
    Sub New(ByVal sPropData As AddProp)
        myPropName = sPropData.myPropName
        myIdentifier = sPropData.myIdentifier
        myType = sPropData.myType
    End Sub
    ''' <summary>
    ''' Uses the one string as both name and identifier, so New("X") gives PropName and Identifier
    ''' both equal to "X".
    ''' </summary>
    Sub New(ByVal strIdentifier As String)
        myPropName = strIdentifier
        myIdentifier = strIdentifier
        myType = TypeCode.String
    End Sub
    Sub New(ByVal strPropName As String, ByVal strIdentifier As String, ByVal sType As TypeCode)
        myPropName = strPropName
        myIdentifier = strIdentifier
        myType = sType
    End Sub
    ''' <summary>
    ''' Leaves the name and type fields unset. Reads still yield an empty PropName and
    ''' TypeCode.String through the getters.
    ''' </summary>
    Sub New(ByVal strPopularClassName As String, ByVal sWIN32Name As String, ByVal sIsWIN32 As Boolean)
        Identifier = strPopularClassName
        WIN32Name = sWIN32Name
        IsWIN32 = sIsWIN32
    End Sub
    Sub New(ByVal sWIN32Name As String, ByVal strIdentifier As String, ByVal strPropName As String)
        WIN32Name = sWIN32Name
        Identifier = strIdentifier
        PropName = strPropName
    End Sub

    ''' <summary>
    ''' Builds a fresh entry from values read through the getters, so a Nothing field comes back as
    ''' an empty string and an Empty type as String.
    ''' </summary>
    Function RetArray() As AddProp
        Return New AddProp(PropName, Identifier, Type)
    End Function

    Dim myIdentifier As String
    Public Property Identifier() As String
        Get
            If myIdentifier Is Nothing Then myIdentifier = String.Empty
            Return myIdentifier
        End Get
        Set(ByVal sNewVal As String)
            myIdentifier = sNewVal
        End Set
    End Property

    Dim myPropName As String
    Public Property PropName() As String
        Get
            If myPropName Is Nothing Then myPropName = String.Empty
            Return myPropName
        End Get
        Set(ByVal sNewVal As String)
            myPropName = sNewVal
        End Set
    End Property

    Dim myType As TypeCode
    Public Property Type() As TypeCode
        Get
            If myType = TypeCode.Empty Then myType = TypeCode.String
            Return myType
        End Get
        Set(ByVal sNewVal As TypeCode)
            myType = sNewVal
        End Set
    End Property

    Dim myNewvalue As String
    Public Property NewValue() As String
        Get
            If myNewvalue Is Nothing Then myNewvalue = String.Empty
            Return myNewvalue
        End Get
        Set(ByVal sNewVal As String)
            myNewvalue = sNewVal
        End Set
    End Property

    Dim myInputValue As String
    Public Property InputValue() As String
        Get
            If myInputValue Is Nothing Then myInputValue = String.Empty
            Return myInputValue
        End Get
        Set(ByVal sNewVal As String)
            myInputValue = sNewVal
        End Set
    End Property

    Public WIN32Name As String = String.Empty
    Public NodeText As String = String.Empty
    Public IsWIN32 As Boolean


End Class
