''' <summary>
''' Switches the current cursor between the wait and default shapes, as BuildForm does around
''' building.
''' </summary>
Public Class SetCursor
    Public Shared Sub HandleWait()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
    End Sub

    Public Shared Sub HandleDefault()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class
