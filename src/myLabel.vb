''' <summary>
''' An auto-sizing label that lazily casts its containing form to FormSecond on first access and
''' caches it.
''' </summary>
Public Class myLabel
    Inherits Label

    Dim myform As FormSecond
    Public ReadOnly Property Form() As FormSecond
        Get
            If IsNothing(myform) Then myform = CType(Me.FindForm, FormSecond)
            Return myform
        End Get
    End Property

    Public BuildControl As New BuildControl(Me)

    Public Sub New()
        Me.AutoSize = True
    End Sub

End Class
