''' <summary>
''' A tool strip label styled as a link; clicking it passes the label's own text to Process.Start,
''' so the text doubles as the target.
''' </summary>
Public Class myToolStripLabel
    Inherits ToolStripLabel
    Public Sub New(ByVal sText As String)
        Me.Text = sText
        Me.IsLink = True
        Me.Font = New System.Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

    Private Sub myToolStripLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Changing Text later also changes what a click opens.
        System.Diagnostics.Process.Start(Me.Text)
    End Sub
End Class
