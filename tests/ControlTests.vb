Imports System.Reflection

''' <summary>
''' The shell shortcut through the ole32 stand-in, and the glossy button's states.
''' </summary>
Public Class ControlTests

    <Fact>
    Sub ShellShortcutReadsBackWhatWasSaved()
        ' NewFolder gives a fresh folder, so no shortcut file exists before Save and runs do not
        ' collide.
        Dim File As String = IO.Path.Combine(NewFolder(), "Tool.lnk")
        Using Link As New ShellShortcut(File)
            Link.Path = "C:\RegToy\StartCenter.exe"
            ' Non-ASCII characters and embedded quotes check that text survives the round trip
            ' unchanged.
            Link.Arguments = "/start ""ü €"""
            Link.WorkingDirectory = "C:\RegToy"
            Link.Description = "RegToy StartCenter"
            Link.IconPath = "C:\RegToy\StartCenter.exe"
            Link.IconIndex = 2
            Link.Hotkey = Keys.Control Or Keys.Alt Or Keys.F
            Link.WindowStyle = ProcessWindowStyle.Minimized
            Link.Save()
        End Using
        ' A second instance on the same path reads the saved file, so the asserts see what Save
        ' wrote, not the first object's fields.
        Using Link As New ShellShortcut(File)
            Assert.Equal("C:\RegToy\StartCenter.exe", Link.Path)
            Assert.Equal("/start ""ü €""", Link.Arguments)
            Assert.Equal("C:\RegToy", Link.WorkingDirectory)
            Assert.Equal("RegToy StartCenter", Link.Description)
            Assert.Equal("C:\RegToy\StartCenter.exe", Link.IconPath)
            Assert.Equal(2, Link.IconIndex)
            Assert.Equal(Keys.Control Or Keys.Alt Or Keys.F, Link.Hotkey)
            Assert.Equal(ProcessWindowStyle.Minimized, Link.WindowStyle)
        End Using
    End Sub

    <Fact>
    Sub ShellShortcutRefusesAHotkeyWithoutModifier()
        Using Link As New ShellShortcut(IO.Path.Combine(NewFolder(), "Tool.lnk"))
            ' A key without Control, Alt or Shift is refused with ArgumentException.
            Assert.Throws(Of ArgumentException)(Sub() Link.Hotkey = Keys.F)
            ' The refused value leaves Hotkey at its default Keys.None.
            Assert.Equal(Keys.None, Link.Hotkey)
        End Using
    End Sub

    ''' <summary>
    ''' The colour at the top of the drawn button, where the gloss starts from FillColor1.
    ''' </summary>
    Private Shared Function Top(ByVal Button As VistaButton) As Color
        ' DrawToBitmap paints off-screen, so no visible window is needed; for 75×23 the sampled
        ' pixel is (37, 2), inside the rounded outline.
        Using Picture As New Bitmap(Button.Width, Button.Height)
            Button.DrawToBitmap(Picture, Button.ClientRectangle)
            Return Picture.GetPixel(Button.Width \ 2, 2)
        End Using
    End Function

    Private Shared Sub Mouse(ByVal Button As VistaButton, ByVal Handler As String, ByVal e As EventArgs)
        ' The mouse handlers are Protected, so reflection calls them directly without real mouse
        ' input; Invoke dispatches virtually to the button's own type.
        GetType(VistaButtonBase).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Button, {e})
    End Sub

    Private Shared Sub AssertNear(ByVal Expected As Color, ByVal Actual As Color)
        ' Passes when the summed red, green and blue differences are at most 12, allowing for
        ' blending: (3,4,5) gives 12 and passes, (5,5,5) gives 15 and fails; alpha is ignored.
        Assert.InRange(Math.Abs(CInt(Expected.R) - Actual.R) + Math.Abs(CInt(Expected.G) - Actual.G) + Math.Abs(CInt(Expected.B) - Actual.B), 0, 12)
    End Sub

    <Fact>
    Sub VistaButtonDrawsTheColoursOfTheMouse()
        Using Button As New VistaButton With {.Size = New Size(75, 23), .Text = "Next"}
            AssertNear(Button.NormalColors.FillColor1, Top(Button))
            Mouse(Button, "OnMouseEnter", EventArgs.Empty)
            AssertNear(Button.HoverColors.FillColor1, Top(Button))
            ' A left press at (5, 5) sets Pushed.
            Mouse(Button, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            AssertNear(Button.PressedColors.FillColor1, Top(Button))
            ' The release at (5, 5) lies inside the 75×23 client area, so the state goes back to
            ' MouseOver, not Normal.
            Mouse(Button, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            AssertNear(Button.HoverColors.FillColor1, Top(Button))
            Mouse(Button, "OnMouseLeave", EventArgs.Empty)
            AssertNear(Button.NormalColors.FillColor1, Top(Button))
        End Using
    End Sub

End Class
