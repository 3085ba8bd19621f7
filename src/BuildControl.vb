' Lays out one Windows Forms control that is handed in at construction. Every SetControl overload
' writes to that same control, each with a different mix of location, size, anchor, text, name and
' font, so a caller picks the overload that matches the properties it wants changed and the rest
' keep their current values. Overloads that take no Font object build a new one from
' SystemFonts.strFrFontSansSerif at 8.25 points with character set 0, using either Regular or the
' style passed in.
Imports System.Windows.Forms
Public Class BuildControl
    ''' <summary>
    ''' The one control every overload changes; it is set only by the constructor, so passing
    ''' Nothing there makes each later SetControl call throw on first use.
    ''' </summary>
    Private Control As Control
    Public Sub New(sControl As Control)
        Me.Control = sControl
    End Sub

    ''' <summary>
    ''' Sets position and caption only; the size stays as it was and the font becomes the 8.25-point
    ''' regular default.
    ''' </summary>
    Public Sub SetControl(sLoc As Drawing.Point, strText As String)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Text = strText
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    ''' <summary>
    ''' Same as the two-argument form except that the style replaces Regular, so passing
    ''' FontStyle.Bold gives an 8.25-point bold caption.
    ''' </summary>
    Public Sub SetControl(sLoc As Drawing.Point, strText As String, sFontStyle As FontStyle)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Text = strText
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, sFontStyle, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, strText As String)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Text = strText
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, strText As String, sFontStyle As FontStyle)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Text = strText
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, sFontStyle, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sAnc As AnchorStyles, strText As String)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Anchor = sAnc
        Control.Text = strText
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sAnc As AnchorStyles, strText As String, sFontStyle As FontStyle)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Anchor = sAnc
        Control.Text = strText
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, sFontStyle, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    ''' <summary>
    ''' The only overload that sets Name, and the only one taking text that leaves the control's
    ''' Font untouched.
    ''' </summary>
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sAnc As AnchorStyles, strText As String, strControlName As String)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Anchor = sAnc
        Control.Text = strText
        Control.Name = strControlName
    End Sub
    ''' <summary>
    ''' Takes no text, so the caption stays unchanged while the font is still reset to the regular
    ''' default.
    ''' </summary>
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sFontStyle As FontStyle)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, sFontStyle, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sAnc As AnchorStyles)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Anchor = sAnc
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sAnc As AnchorStyles, sFontStyle As FontStyle)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Anchor = sAnc
        Control.Font = New Drawing.Font(SystemFonts.strFrFontSansSerif, 8.25!, sFontStyle, GraphicsUnit.Point, CType(0, Byte))
    End Sub
    ''' <summary>
    ''' The Font is assigned as given, with no new Font built.
    ''' </summary>
    Public Sub SetControl(sLoc As Drawing.Point, sSiz As Drawing.Size, sAnc As AnchorStyles, sFont As Drawing.Font)
        Control.Location = New Drawing.Point(sLoc.X, sLoc.Y)
        Control.Size = New Drawing.Size(sSiz.Width, sSiz.Height)
        Control.Anchor = sAnc
        ' The caller's own Font object goes to the control, so its family, size and character set
        ' replace the 8.25-point default used by the other overloads.
        Control.Font = sFont
    End Sub
End Class
