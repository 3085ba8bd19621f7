'In Module a.o.t. in Class.
Module NoObfFormTypes
    ''' <summary>
    ''' FormPlus.OpenAll passes strFrFormMapsAndCreateSnapshot to FormSecond.BuildForm; the other
    ''' three names sit beside it for the remaining form kinds.
    ''' </summary>
    Friend strFrFormMapsAndCreateSnapshot As String = "MapsAndCreateSnapshot"
    Friend strFrFormAskAndMessagebox As String = "AskAndMessagebox"
    Friend strFrFormAboutAndMe As String = "AboutAndMe"
    Friend strFrFormEvaluate As String = "Evaluate"
End Module


Public Class BuildForm
    Private Form As FormSecond
    Private FormType As BuildType
    Public Sub New(sForm As FormSecond)
        Me.Form = sForm
        Me.FormType = sForm.FormType
    End Sub

    ''' <summary>
    ''' The top-most flag is applied first, then the type-specific filling, and the menu strip is
    ''' loaded last.
    ''' </summary>
    Public Sub Load()
        SetMisc()
        SetType()
        SetMenuBalk()
    End Sub

    Private Sub SetMisc()
        IsMisc()
    End Sub

    Private Sub SetMenuBalk()
        ' A form without a menu strip is left as it is.
        If Form.myMenStrip1 Is Nothing Then Exit Sub
        Form.myMenStrip1.Load()
    End Sub

    ''' <summary>
    ''' Each check tests only its own flag, so several kinds are built in one call when more than
    ''' one flag is set, and none when all are False.
    ''' </summary>
    Private Sub SetType()
        TypeIsMapsAndCreateSnapshot()
        TypeIsAskAndMessagebox()
        TypeIsAboutAndMe()
        TypeIsEvaluate()
    End Sub

    ''' <summary>
    ''' The form is filled before the helper object is created and loaded, and the helper is stored
    ''' on Form so it stays reachable after this call.
    ''' </summary>
    Private Sub TypeIsMapsAndCreateSnapshot()
        If FormType.TypeIsMapsAndCreateSnapshot = False Then Exit Sub
        Form.FillMapsSnapshot()
        Form.FormMapsCreateSnapshot = New FormMapsCreateSnapshot(Form)
        Form.FormMapsCreateSnapshot.Load()
    End Sub
    Private Sub TypeIsAskAndMessagebox()
        If FormType.TypeIsAskAndMessagebox = False Then Exit Sub
        Form.FillAsk()
    End Sub
    Private Sub TypeIsAboutAndMe()
        If FormType.TypeIsAboutAndMe = False Then Exit Sub
        Form.FillLicAboutMe()
        Form.FormAboutMe = New FormAboutMe(Form)
        Form.FormAboutMe.Load()
    End Sub
    Private Sub TypeIsEvaluate()
        If FormType.TypeIsEvaluate = False Then Exit Sub
        Form.FillEvaluate()
        Form.FormEvaluate = New FormEvaluate(Form)
        Form.FormEvaluate.Load()
    End Sub

    Private Sub IsMisc()
        TopMost()
    End Sub

    Private Sub TopMost()
        ' TopMost is only ever switched on here, never reset to False.
        If FormType.IsTopMost = False Then Exit Sub
        Form.TopMost = True
    End Sub
End Class
