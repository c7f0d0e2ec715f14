' Paints a glossy button whose colors follow the normal, hover or pressed state held in state. The
' constructor fills three palettes, each with two border colors and four fill colors. OnPaint
' picks a palette and paints layers in a fixed order: a translucent gradient body, a gradient
' outline, a gloss over the top half, a solid lower half under a radial glow, the text and, when
' focused, a thick frame. Later layers cover earlier ones, so reordering the steps changes the
' look.
Imports System.Drawing.Drawing2D

Public Class VistaButton
    Inherits VistaButtonBase

    Public Sub New()
        MyBase.New()
        NormalColors.BorderColor1 = Color.FromArgb(150, 200, 255)
        NormalColors.BorderColor2 = Color.FromArgb(150, 200, 255)
        NormalColors.FillColor1 = Color.FromArgb(240, 240, 240)
        NormalColors.FillColor2 = Color.FromArgb(235, 235, 235)
        NormalColors.FillColor3 = Color.FromArgb(224, 224, 224)
        NormalColors.FillColor4 = Color.FromArgb(215, 215, 215)
        HoverColors.BorderColor1 = Color.FromArgb(246, 241, 228)
        HoverColors.BorderColor2 = Color.FromArgb(228, 218, 197)
        HoverColors.FillColor1 = Color.FromArgb(255, 254, 227)
        HoverColors.FillColor2 = Color.FromArgb(255, 231, 151)
        HoverColors.FillColor3 = Color.FromArgb(254, 214, 101)
        HoverColors.FillColor4 = Color.FromArgb(255, 239, 179)
        PressedColors.BorderColor1 = Color.FromArgb(60, 127, 177)
        PressedColors.BorderColor2 = Color.FromArgb(60, 127, 177)
        PressedColors.FillColor1 = Color.FromArgb(221, 242, 252)
        PressedColors.FillColor2 = Color.FromArgb(215, 239, 252)
        PressedColors.FillColor3 = Color.FromArgb(189, 228, 250)
        PressedColors.FillColor4 = Color.FromArgb(171, 221, 248)
    End Sub

    ''' <summary>
    ''' Each of the three fields gets its own ButtonColors instance, created before the constructor
    ''' body runs, so the assignments there never meet Nothing.
    ''' </summary>
    Public NormalColors, HoverColors, PressedColors As New ButtonColors

    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' The normal palette stays in use if state matches none of the three cases.
        Dim colors As ButtonColors = NormalColors
        Select Case state
            Case States.Normal : colors = NormalColors
            Case States.MouseOver : colors = HoverColors
            Case States.Pushed : colors = PressedColors
        End Select
        Dim rect As New Rectangle(0, 0, Width, Height)
        Dim fillRect As Rectangle = rect
        With fillRect
            Dim brush As New LinearGradientBrush(New Point(0, 0), New Point(0, Height), Color.White, Color.White)
            Dim blend As New ColorBlend
            Dim alpha As Integer = 220
            ' Alpha 220 of 255 lets some background show through, and positions 0, .5, .5, 1 put a
            ' hard step at mid-height: FillColor1 blends to FillColor2 over the top half, then
            ' FillColor3 to FillColor4 below.
            blend.Colors = New Color() {Color.FromArgb(alpha, colors.FillColor1), Color.FromArgb(alpha, colors.FillColor2), Color.FromArgb(alpha, colors.FillColor3), Color.FromArgb(alpha, colors.FillColor4)}
            blend.Positions = New Single() {0, 0.5F, 0.5F, 1}
            brush.InterpolationColors = blend
            pevent.Graphics.FillRectangle(brush, fillRect)
            brush.Dispose()
            brush = New LinearGradientBrush(New Point(0, 0), New Point(0, Height), colors.BorderColor1, colors.BorderColor2)
            Dim pen As New Pen(brush)
            ' Width - 1 and Height - 1 keep the one-pixel outline on the last visible row and
            ' column.
            Dim outline As GraphicsPath = GetPath(Width - 1, Height - 1)
            pevent.Graphics.DrawPath(pen, outline)
            outline.Dispose()
            pen.Dispose()
            brush.Dispose()
            ' fillRect is a copy of rect, so these changes leave rect intact; a 100 by 30 button
            ' gives (2, 2, 96, 13), the top gloss band.
            .Inflate(-2, -2)
            .Height /= 2
            Dim glossbrush As New LinearGradientBrush(fillRect, colors.FillColor1, colors.FillColor2, LinearGradientMode.Vertical)
            pevent.Graphics.FillRectangle(glossbrush, fillRect)
            glossbrush.Dispose()
            Dim pthrect As New Rectangle(0, Height, Width, Height)
            ' radius is the diagonal of a button-sized box just below the control: for 100 by 30,
            ' Sqrt(10900) rounds to 104, and the circle at (-4, -7) of size 104 is centred at (48,
            ' 45), below the bottom edge.
            Dim radius As Integer = Math.Sqrt(pthrect.Width * pthrect.Width + pthrect.Height * pthrect.Height)
            Dim pth As GraphicsPath = New GraphicsPath()
            pth.AddEllipse(pthrect.X - (radius - pthrect.Width), pthrect.Y - (radius - pthrect.Height) \ 2, radius, radius)
            Dim pthbrush As SolidBrush = New SolidBrush(colors.FillColor3)
            ' Moves the band down by its own height: 2 + 13 puts the lower band at Y 15.
            fillRect.Y += fillRect.Height
            pevent.Graphics.FillRectangle(pthbrush, fillRect)
            pthbrush.Dispose()
            Dim pthglbrush As PathGradientBrush = New PathGradientBrush(pth)
            ' The centre color holds over the inner fifth of the circle and fades to FillColor3,
            ' the same color as the solid band beneath, so the glow's edge leaves no seam.
            pthglbrush.FocusScales = New PointF(0.2F, 0.2F)
            pthglbrush.CenterColor = colors.FillColor4
            pthglbrush.SurroundColors = New Color() {colors.FillColor3}
            pevent.Graphics.FillRectangle(pthglbrush, fillRect)
            pthglbrush.Dispose()
            pth.Dispose()
            Dim format As StringFormat = getAlignment()
            format.Trimming = StringTrimming.EllipsisCharacter
            ' An ampersand in Text shows as an underline under the next character, and text too
            ' long for the box, inset 4 pixels per side, ends in an ellipsis.
            format.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            Dim layoutRect As RectangleF = rect
            layoutRect.Inflate(-4, -4)
            Dim brushtext As New SolidBrush(Me.ForeColor)
            pevent.Graphics.DrawString(Text, Font, brushtext, layoutRect, format)
            brushtext.Dispose()
            format.Dispose()
            ' The focus frame takes its color from PressedColors whatever the current state.
            If Focused Then
                Dim focuspen As New Pen(PressedColors.FillColor2, 4)
                pevent.Graphics.DrawRectangle(focuspen, rect)
                focuspen.Dispose()
            End If
        End With
    End Sub

End Class
