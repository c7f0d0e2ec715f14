Imports System.Drawing.Drawing2D

''' <summary>
''' Base of VistaButton: follows the mouse in state and repaints on each change, and gives the
''' outline and text alignment that VistaButton.OnPaint draws with.
''' </summary>
Public Class VistaButtonBase
    Inherits Button

    ''' <summary>
    ''' VistaButton's painting picks its colours by this value: the ControlTests check that Normal,
    ''' MouseOver and Pushed draw the FillColor1 of NormalColors, HoverColors and PressedColors in
    ''' turn.
    ''' </summary>
    Protected Enum States
        Normal
        MouseOver
        Pushed
    End Enum

    ''' <summary>
    ''' Starts at Normal, so a button drawn before any mouse event looks at rest; only SetState
    ''' changes it afterwards.
    ''' </summary>
    Protected state As States = States.Normal

    Private Sub SetState(ByVal value As States)
        state = value
        ' Invalidate queues a repaint so the new state shows at once; without it the old look
        ' would stay until something else repainted the button.
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        SetState(States.MouseOver)
        MyBase.OnMouseEnter(e)
    End Sub

    ''' <summary>
    ''' Leaving resets to Normal even from Pushed, so dragging out with the button held drops the
    ''' pressed look.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        SetState(States.Normal)
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
        ' Only the left button presses; a right or middle press keeps the current look.
        If mevent.Button = MouseButtons.Left Then SetState(States.Pushed)
        MyBase.OnMouseDown(mevent)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
        ' On release of any button the pointer position decides: at (5, 5) on a 75×23 button it is
        ' inside, so MouseOver; outside the client area, Normal.
        SetState(If(ClientRectangle.Contains(mevent.Location), States.MouseOver, States.Normal))
        MyBase.OnMouseUp(mevent)
    End Sub

    ''' <summary>
    ''' A rectangle from (0, 0) to (width, height) with corners rounded by a 2-pixel radius.
    ''' </summary>
    Protected Function GetPath(ByVal width As Integer, ByVal height As Integer) As GraphicsPath
        ' Each arc is a quarter of a 4×4 ellipse, so the corner radius is 2; for 75×23 the arcs
        ' sit at (0,0), (71,0), (71,19) and (0,19), and the path joins consecutive arcs with
        ' straight edges.
        Const Diameter As Integer = 4
        Dim path As New GraphicsPath()
        path.AddArc(0, 0, Diameter, Diameter, 180, 90)
        path.AddArc(width - Diameter, 0, Diameter, Diameter, 270, 90)
        path.AddArc(width - Diameter, height - Diameter, Diameter, Diameter, 0, 90)
        path.AddArc(0, height - Diameter, Diameter, Diameter, 90, 90)
        ' CloseFigure draws the left edge from the last arc back to the first.
        path.CloseFigure()
        Return path
    End Function

    ''' <summary>
    ''' The StringFormat that places the text as TextAlign says.
    ''' </summary>
    Protected Function getAlignment() As StringFormat
        Dim format As New StringFormat()
        ' The column of TextAlign sets the horizontal place; Else takes the three Center values.
        Select Case TextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                format.Alignment = StringAlignment.Near
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                format.Alignment = StringAlignment.Far
            Case Else
                format.Alignment = StringAlignment.Center
        End Select
        ' The row sets the vertical place, so BottomLeft gives Near horizontally and Far
        ' vertically; Else takes the Middle row.
        Select Case TextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                format.LineAlignment = StringAlignment.Near
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                format.LineAlignment = StringAlignment.Far
            Case Else
                format.LineAlignment = StringAlignment.Center
        End Select
        ' A new StringFormat is made on each call, so the caller holds it.
        Return format
    End Function

End Class
