''' <summary>
''' Maps a form-type string to one of four public type flags, and exposes three derived switches
''' that are on only for the ask-and-messagebox type. The constructor sets at most one flag, and a
''' string that matches none of the four cases leaves every flag False.
''' </summary>
Public Class BuildType
    Public TypeIsMapsAndCreateSnapshot As Boolean
    Public TypeIsAboutAndMe As Boolean
    Public TypeIsEvaluate As Boolean
    Public TypeIsAskAndMessagebox As Boolean
    Private myIsAsk As Boolean
    Private myIsTopMost As Boolean
    Private myIsTextboxPresent As Boolean

    Public Sub New(ByVal strType As String)
        SetType(strType)
    End Sub

    Private Sub SetType(ByVal strType As String)
        Select Case strType
            Case NoObfFormTypes.strFrFormMapsAndCreateSnapshot
                TypeIsMapsAndCreateSnapshot = True
            Case NoObfFormTypes.strFrFormAboutAndMe
                TypeIsAboutAndMe = True
            Case NoObfFormTypes.strFrFormEvaluate
                TypeIsEvaluate = True
            Case NoObfFormTypes.strFrFormAskAndMessagebox
                TypeIsAskAndMessagebox = True
        End Select
    End Sub

    ''' <summary>
    ''' Each derived switch latches. Its private field is only ever set to True here, so it reads
    ''' False for other types and stays True once seen, even if the public flag is later cleared.
    ''' </summary>
    Public ReadOnly Property IsAsk() As Boolean
        Get
            If TypeIsAskAndMessagebox Then myIsAsk = True
            Return myIsAsk
        End Get
    End Property

    Public ReadOnly Property IsTopMost() As Boolean
        Get
            If TypeIsAskAndMessagebox Then myIsTopMost = True
            Return myIsTopMost
        End Get
    End Property

    Public ReadOnly Property IsTextboxPresent() As Boolean
        Get
            If TypeIsAskAndMessagebox Then myIsTextboxPresent = True
            Return myIsTextboxPresent
        End Get
    End Property

End Class
