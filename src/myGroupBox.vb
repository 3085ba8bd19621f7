''' <summary>
''' A group box that lazily casts its containing form to FormSecond and caches it.
''' </summary>
Public Class myGroupBox
    Inherits GroupBox

    Dim myform As FormSecond
    Public ReadOnly Property Form() As FormSecond
        Get
            If IsNothing(myform) Then myform = CType(Me.FindForm, FormSecond)
            Return myform
        End Get
    End Property

    Public BuildControl As New BuildControl(Me)

End Class
