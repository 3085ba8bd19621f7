' Node in a place tree whose categories run from World down to Access Point and Map Snapshot. The
' add, move and remove methods keep Parent and ListOfChildren in step. IDs come from a counter on
' the World ancestor, which is found by walking Parent links. Each item holds four corners plus a
' center and an x-axis point. Corner angles, radius and AnglePoints are computed on first read and
' cached behind sentinel values until Reset.
<Serializable> _
Partial Public Class MapItem

  ''' <summary>
  ''' Counter used on the World root: each AddIDs call raises it by one and hands the new value to
  ''' the item being added, so a root at 3 gives the next item ID 4.
  ''' </summary>
  Public RootID As Integer
  Public ID As Integer
  Public OldName As String
  Public CreationTime As String
  Public Description As String
  Public SSID As String
  Public MAC As String
  Public SID As String
  Public IncludeCorrelation As Boolean
  Public FloorHeight As Integer
  Public FloorNumber As Integer

  ''' <summary>
  ''' Filled only by the constructor that takes a list; the other constructors leave it Nothing.
  ''' </summary>
  Public ListOfAccessPoints As List(Of AddAccessPoint)

  ''' <summary>
  ''' Created with every item so AddMeToParent never meets Nothing here.
  ''' </summary>
  Public ListOfChildren As New List(Of MapItem)
  ''' <summary>
  ''' Can be: World or Organization or Country or City or Building or Floor or Room or Workplace or Desktop or Access Point or Map Snapshot.
  ''' </summary>
  ''' <remarks></remarks>
  Public ObjCategory As String
  ''' <summary>
  ''' Nothing at the top of a tree; Root and both canonical paths walk upward through this link.
  ''' </summary>
  Public Parent As MapItem

  Public Sub New(sObjCategory As String)
    ObjCategory = sObjCategory
  End Sub
  ''' <summary>
  ''' Attaches to sParent and takes the next ID from the World ancestor; without one the item is
  ''' still attached but keeps ID 0.
  ''' </summary>
  Public Sub New(sObjCategory As String, sParent As MapItem)
    ObjCategory = sObjCategory
    Parent = sParent
    Me.AddAndIDme()
  End Sub
  ''' <summary>
  ''' Sets Name directly, so the NewName fallback is not used; the item gets no parent and keeps ID
  ''' 0.
  ''' </summary>
  Public Sub New(sObjCategory As String, sName As String, sMAC As String, sSSID As String, sDescription As String, sCreationTime As String)
    ObjCategory = sObjCategory
    Name = sName
    MAC = sMAC
    SSID = sSSID
    Description = sDescription
    CreationTime = sCreationTime
  End Sub
  Public Sub New(sObjCategory As String, sName As String, sDescription As String, sCreationTime As String, sListOfAccessPoints As List(Of AddAccessPoint))
    ObjCategory = sObjCategory
    Name = sName
    Description = sDescription
    CreationTime = sCreationTime
    ListOfAccessPoints = sListOfAccessPoints
  End Sub
  ''' <summary>
  ''' AddMe gives the item a new ID from its new root, while MoveMe keeps the old one. Root is
  ''' cached on the first successful lookup; AddMe drops it so the new root is looked up.
  ''' </summary>
  Public Sub AddMe(sParent As MapItem)
    ' Removing first stops the item staying in the old parent's child list after the move.
    Me.RemoveMeFromParent()
    Parent = sParent
    myRoot = Nothing
    Me.AddAndIDme()
  End Sub
  ''' <summary>
  ''' Parent must be set beforehand, because the ID comes from the Root walk over Parent links, not
  ''' from the child list.
  ''' </summary>
  Public Sub AddAndIDme()
    Me.AddMeToParent()
    Me.AddIDs()
  End Sub
  ''' <summary>
  ''' There is no duplicate check: calling this twice puts the same item in the list twice.
  ''' </summary>
  Public Sub AddMeToParent()
    If Parent Is Nothing Then Exit Sub
    Parent.ListOfChildren.Add(Me)
  End Sub
  Public Sub AddIDs()
    If Root Is Nothing Then Exit Sub
    Root.RootID += 1
    ID = Root.RootID
  End Sub
  ''' <summary>
  ''' Parent itself is left set; AddMe and MoveMe overwrite it right after.
  ''' </summary>
  Public Sub RemoveMeFromParent()
    If Parent Is Nothing Then Exit Sub
    Parent.ListOfChildren.Remove(Me)
  End Sub
  ''' <summary>
  ''' myRoot is not cleared here, so Root keeps returning the root cached before the move even if
  ''' the new parent lies in another tree.
  ''' </summary>
  Public Sub MoveMe(sParent As MapItem)
    Me.RemoveMeFromParent()
    Parent = sParent
    Me.AddMeToParent()
  End Sub

  ''' <summary>
  ''' Leaves cached angles, radius and AnglePoints in place, so Reset is needed too; a Floor still
  ''' reads as located.
  ''' </summary>
  Public Sub Clear()
    IsLocated = False
    Dim empty As New Point
    LeftUp = empty
    LeftDown = empty
    RightUp = empty
    RightDown = empty
  End Sub
  ''' <summary>
  ''' Puts every cache back to its sentinel so the next read recomputes; CenterPoint and XaxisPoint
  ''' are emptied and must be set again first.
  ''' </summary>
  Public Sub Reset()
    myRadius = -1
    myRightdownAngle = -100
    myLeftDownAngle = -100
    myLeftupAngle = -100
    myRightupAngle = -100

    Dim empty As New Point
    myCenterPoint = empty
    myXaxisPoint = empty
    myAnglePoints = Nothing
  End Sub

  ''' <summary>
  ''' -1 marks unset; the getter turns it into 1 and stores that, so setting -1 reads back as 1.
  ''' </summary>
  Private myScaleNumber As Double = -1
  Public Property ScaleNumber As Double
    Get
      If myScaleNumber = -1 Then myScaleNumber = 1
      Return myScaleNumber
    End Get
    Set(value As Double)
      myScaleNumber = value
    End Set
  End Property
  Private myIsLocated As Boolean
  ''' <summary>
  ''' Is they in which cords is located.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property IsLocated As Boolean
    Get
      ' A Floor always reports True, and the getter writes True into the field, so the flag stays
      ' True even if ObjCategory changes later.
      If IsFloor = True Then myIsLocated = True
      Return myIsLocated
    End Get
    Set(value As Boolean)
      myIsLocated = value
    End Set
  End Property
  Private myLeftUp As Point
  Private myRightUp As Point
  Private myLeftDown As Point
  Private myRightDown As Point
  Public Property LeftUp As Point
    Get
      Return myLeftUp
    End Get
    Set(value As Point)
      myLeftUp = value
    End Set
  End Property
  Public Property RightUp As Point
    Get
      Return myRightUp
    End Get
    Set(value As Point)
      myRightUp = value
    End Set
  End Property
  Public Property LeftDown As Point
    Get
      Return myLeftDown
    End Get
    Set(value As Point)
      myLeftDown = value
    End Set
  End Property
  Public Property RightDown As Point
    Get
      Return myRightDown
    End Get
    Set(value As Point)
      myRightDown = value
    End Set
  End Property
  Private myAnglePoints As List(Of AnglePoint)
  ''' <summary>
  ''' Equals MyAnglePoints, the box formed around the BackGround Bitmap.
  ''' </summary>
  ''' <returns>Returns a new List of 4 AnglePoints.</returns>
  ''' <remarks></remarks>
  Public ReadOnly Property AnglePoints As List(Of AnglePoint)
    Get
      ' Built once in the order LeftUp, RightUp, LeftDown, RightDown, reading each corner's angle
      ' and so computing it if needed; later corner changes show only after Reset.
      If myAnglePoints Is Nothing Then
        myAnglePoints = New List(Of AnglePoint)
        myAnglePoints.Add(New AnglePoint(LeftUp, LeftupAngle))
        myAnglePoints.Add(New AnglePoint(RightUp, RightupAngle))
        myAnglePoints.Add(New AnglePoint(LeftDown, LeftDownAngle))
        myAnglePoints.Add(New AnglePoint(RightDown, RightdownAngle))
      End If
      Return myAnglePoints
    End Get
  End Property
  ''' <summary>
  ''' -100 means not yet computed; a real value is a difference of two Atan2 results and so lies
  ''' between -2π and 2π, which never reaches -100.
  ''' </summary>
  Private myRightdownAngle As Double = -100
  Public Property RightdownAngle As Double
    Get
      If myRightdownAngle = -100 Then
        ' Angle of the corner around CenterPoint minus the angle of XaxisPoint, in radians.
        ' Example: center (0,0), x-axis point (10,0), RightDown (10,10) gives Atan2(10,10) −
        ' Atan2(0,10) = 0.785.
        myRightdownAngle = Math.Atan2(RightDown.Y - CenterPoint.Y, RightDown.X - CenterPoint.X) - Math.Atan2(XaxisPoint.Y - CenterPoint.Y, XaxisPoint.X - CenterPoint.X)
      End If
      Return myRightdownAngle
    End Get
    Set(value As Double)
      myRightdownAngle = value
    End Set
  End Property
  Private myLeftDownAngle As Double = -100
  Public Property LeftDownAngle As Double
    Get
      If myLeftDownAngle = -100 Then
        myLeftDownAngle = Math.Atan2(LeftDown.Y - CenterPoint.Y, LeftDown.X - CenterPoint.X) - Math.Atan2(XaxisPoint.Y - CenterPoint.Y, XaxisPoint.X - CenterPoint.X)
      End If
      Return myLeftDownAngle
    End Get
    Set(value As Double)
      myLeftDownAngle = value
    End Set
  End Property
  Private myLeftupAngle As Double = -100
  Public Property LeftupAngle As Double
    Get
      If myLeftupAngle = -100 Then
        myLeftupAngle = Math.Atan2(LeftUp.Y - CenterPoint.Y, LeftUp.X - CenterPoint.X) - Math.Atan2(XaxisPoint.Y - CenterPoint.Y, XaxisPoint.X - CenterPoint.X)
      End If
      Return myLeftupAngle
    End Get
    Set(value As Double)
      myLeftupAngle = value
    End Set
  End Property
  Private myRightupAngle As Double = -100
  Public Property RightupAngle As Double
    Get
      If myRightupAngle = -100 Then
        myRightupAngle = Math.Atan2(RightUp.Y - CenterPoint.Y, RightUp.X - CenterPoint.X) - Math.Atan2(XaxisPoint.Y - CenterPoint.Y, XaxisPoint.X - CenterPoint.X)
      End If
      Return myRightupAngle
    End Get
    Set(value As Double)
      myRightupAngle = value
    End Set
  End Property
  Private myCenterPoint As Point
  Private myXaxisPoint As Point
  ''' <summary>
  ''' Setting this does not clear cached angles or radius; call Reset so they are rebuilt around the
  ''' new center.
  ''' </summary>
  Public Property CenterPoint As Point
    Get
      Return myCenterPoint
    End Get
    Set(value As Point)
      myCenterPoint = value
    End Set
  End Property
  Public Property XaxisPoint As Point
    Get
      Return myXaxisPoint
    End Get
    Set(value As Point)
      myXaxisPoint = value
    End Set
  End Property
  Private myRadius As Double = -1
  Public Property Radius As Double
    Get
      ' Distance from CenterPoint to RightDown only; center (0,0) and RightDown (3,4) give 5. The
      ' -1 sentinel can never be a real distance.
      If myRadius = -1 Then myRadius = Math.Sqrt((Math.Abs(CenterPoint.X - RightDown.X) ^ 2) + (Math.Abs(CenterPoint.Y - RightDown.Y) ^ 2))
      Return myRadius
    End Get
    Set(value As Double)
      myRadius = value
    End Set
  End Property

  ''' <summary>
  ''' The name of this object.
  ''' </summary>
  ''' <remarks></remarks>
  Private myName As String
  Public Property Name As String
    Get
      ' The fallback is stored, so the name stays fixed even if ObjCategory changes; assigning
      ' Nothing makes the next read fall back again.
      If myName Is Nothing Then myName = NewName
      Return myName
    End Get
    Set(value As String)
      myName = value
    End Set
  End Property
  ''' <summary>
  ''' Gets object type always ordered by (World, Organization, Country, City, Building, Floor, Room, Workplace, Desktop, Access Point). 
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private myType As String
  Public ReadOnly Property Type As String
    Get
      ' Only the PropName side is lowercased, so ObjCategory must already be lowercase to match;
      ' if nothing matches, myType stays Nothing and the search reruns on the next read.
      If myType Is Nothing Then
        For Each mObjFrType As AddObjType In ListOfObjectTypes()
          If mObjFrType.PropName.ToLowerInvariant <> ObjCategory Then Continue For
          myType = mObjFrType.PopularName
          Exit For
        Next
      End If
      Return myType
    End Get
  End Property
  Private myNewName As String
  ''' <summary>
  ''' Gets span + type (ex. " Country").
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property NewName As String
    Get
      ' Cached on first read; when Type is Nothing the result is just the prefix, since & treats
      ' Nothing as an empty string.
      If myNewName Is Nothing Then myNewName = InterfaceTexts.strFrInterfaceNewSpace & Type
      Return myNewName
    End Get
  End Property

  ''' <summary>
  ''' The Is properties recompute on every read with an exact, case-sensitive comparison; their
  ''' fields only hold the last result.
  ''' </summary>
  Private myIsWorld As Boolean
  Public ReadOnly Property IsWorld As Boolean
    Get
      myIsWorld = ObjCategory = ObjectTypes.strFrObjTypeWorld
      Return myIsWorld
    End Get
  End Property
  Private myIsOrganization As Boolean
  Public ReadOnly Property IsOrganization As Boolean
    Get
      myIsOrganization = ObjCategory = ObjectTypes.strFrObjTypeOrganization
      Return myIsOrganization
    End Get
  End Property
  Private myIsCountry As Boolean
  Public ReadOnly Property IsCountry As Boolean
    Get
      myIsCountry = ObjCategory = ObjectTypes.strFrObjTypeCountry
      Return myIsCountry
    End Get
  End Property
  Private myIsCity As Boolean
  Public ReadOnly Property IsCity As Boolean
    Get
      myIsCity = ObjCategory = ObjectTypes.strFrObjTypeCity
      Return myIsCity
    End Get
  End Property
  Private myIsBuilding As Boolean
  Public ReadOnly Property IsBuilding As Boolean
    Get
      myIsBuilding = ObjCategory = ObjectTypes.strFrObjTypeBuilding
      Return myIsBuilding
    End Get
  End Property
  Private myIsFloor As Boolean
  Public ReadOnly Property IsFloor As Boolean
    Get
      myIsFloor = ObjCategory = ObjectTypes.strFrObjTypeFloor
      Return myIsFloor
    End Get
  End Property
  Private myIsRoom As Boolean
  Public ReadOnly Property IsRoom As Boolean
    Get
      myIsRoom = ObjCategory = ObjectTypes.strFrObjTypeRoom
      Return myIsRoom
    End Get
  End Property
  Private myIsWorkplace As Boolean
  Public ReadOnly Property IsWorkplace As Boolean
    Get
      myIsWorkplace = ObjCategory = ObjectTypes.strFrObjTypeWorkplace
      Return myIsWorkplace
    End Get
  End Property
  Private myIsDesktop As Boolean
  Public ReadOnly Property IsDesktop As Boolean
    Get
      myIsDesktop = ObjCategory = ObjectTypes.strFrObjTypeDesktop
      Return myIsDesktop
    End Get
  End Property
  Private myIsAccessPoint As Boolean
  Public ReadOnly Property IsAccessPoint As Boolean
    Get
      myIsAccessPoint = ObjCategory = ObjectTypes.strFrObjTypeAccessPoint
      Return myIsAccessPoint
    End Get
  End Property
  Private myIsSnapshot As Boolean
  Public ReadOnly Property IsSnapshot As Boolean
    Get
      myIsSnapshot = ObjCategory = ObjectTypes.strFrObjTypeSnapshot
      Return myIsSnapshot
    End Get
  End Property

  ''' <summary>
  ''' Builds a fresh list on each call; Type scans it in this order and takes the first match.
  ''' </summary>
  Public Function ListOfObjectTypes() As List(Of AddObjType)
    Dim mListOfObjTypes As New List(Of AddObjType)
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeWorld, MapTypes.strFrPopularObjTypeWorld))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeOrganization, MapTypes.strFrPopularObjTypeOrganization))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeCountry, MapTypes.strFrPopularObjTypeCountry))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeCity, MapTypes.strFrPopularObjTypeCity))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeBuilding, MapTypes.strFrPopularObjTypeBuilding))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeFloor, MapTypes.strFrPopularObjTypeFloor))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeRoom, MapTypes.strFrPopularObjTypeRoom))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeWorkplace, MapTypes.strFrPopularObjTypeWorkplace))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeDesktop, MapTypes.strFrPopularObjTypeDesktop))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeAccessPoint, MapTypes.strFrPopularObjTypeAccessPoint))
    mListOfObjTypes.Add(New AddObjType(ObjectTypes.strFrObjTypeSnapshot, MapTypes.strFrPopularObjTypeMapSnapshot))
    Return mListOfObjTypes
  End Function
  Private myRoot As MapItem
  ''' <summary>
  ''' Returns the first parent MapItem with Object Category world.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Root As MapItem
    Get
      ' With no World ancestor myRoot stays Nothing, so each read walks the whole chain again.
      If myRoot Is Nothing Then AddRoot(Me)
      Return myRoot
    End Get
  End Property
  ''' <summary>
  ''' Recursion starts at the item itself, so a World item is its own root; depth equals the number
  ''' of ancestors.
  ''' </summary>
  Private Sub AddRoot(sItem As MapItem)
    If sItem Is Nothing Then Exit Sub
    If sItem.IsWorld = True Then myRoot = sItem : Exit Sub
    AddRoot(sItem.Parent)
  End Sub
  Private myCanonicalLocation As String
  Public ReadOnly Property CanonicalLocation As String
    Get
      myCanonicalLocation = Name
      AddCanonicalParent(Parent)
      Return myCanonicalLocation
    End Get
  End Property
  Private Sub AddCanonicalParent(sParent As MapItem)
    If sParent Is Nothing Then Exit Sub
    myCanonicalLocation = sParent.Name & SymbolsCharacter.strFrCharBackSlash & myCanonicalLocation
    AddCanonicalParent(sParent.Parent)
  End Sub
  Private myCanonicalCityLocation As String
  Public ReadOnly Property CanonicalCityLocation As String
    Get
      ' The item's own name is always kept, even when it is itself a Country. Example: Country C,
      ' City T, Building B read from B gives T, separator, B.
      myCanonicalCityLocation = Name
      AddCanonicalCityParent(Parent)
      Return myCanonicalCityLocation
    End Get
  End Property
  ''' <summary>
  ''' The walk stops at the first Country ancestor, which is left out, or at the top.
  ''' </summary>
  Private Sub AddCanonicalCityParent(sParent As MapItem)
    If sParent Is Nothing Then Exit Sub
    If sParent.IsCountry = True Then Exit Sub
    myCanonicalCityLocation = sParent.Name & SymbolsCharacter.strFrCharBackSlash & myCanonicalCityLocation
    AddCanonicalCityParent(sParent.Parent)
  End Sub
End Class
