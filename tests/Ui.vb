Imports System.Reflection

' The wizard's window is one per thread in Windows Forms; the tests drive it one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the setup's window in the tests as a user would: opens it, clicks its buttons and
''' answers its message boxes.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Opens the window as the program does, which runs Main_Load and starts the wizard.
    ''' </summary>
    Function OpenMain() As Main
        Dim Window As New Main
        Window.Show()
        Application.DoEvents()
        Return Window
    End Function

    Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return DirectCast(Parent.Controls.Find(Name, True)(0), T)
    End Function

    Function Page(Of T As Control)(ByVal Window As Main) As T
        Return Window.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Clicks the button; a message box that it opens unasked gets its default answer and fails
    ''' the test.
    ''' </summary>
    Sub Click(ByVal Window As Main, ByVal Button As String)
        Assert.Null(Answer(Nothing, Window, Button))
    End Sub

    ''' <summary>
    ''' Opens the window and clicks Next until page T shows, with a new folder as the destination.
    ''' </summary>
    Function OpenAt(Of T As Control)() As Main
        Return MoveTo(Of T)(OpenMain())
    End Function

    Function MoveTo(Of T As Control)(ByVal Window As Main) As Main
        For Steps As Integer = 1 To 6
            If Page(Of T)(Window).Visible Then Exit For
            If Page(Of PDestination)(Window).Visible Then Find(Of TextBox)(Page(Of PDestination)(Window), "TB").Text = IO.Path.Combine(NewFolder(), "RegToy")
            Click(Window, "Butnext")
        Next
        Return Window
    End Function

    ''' <summary>
    ''' Runs Action; the first modal window that it opens is handed to Reply, which closes it.
    ''' </summary>
    Sub WhenModal(ByVal Action As Action, ByVal Reply As Action(Of Form))
        Dim Watch As New Timer With {.Interval = 50}
        AddHandler Watch.Tick, Sub()
                                   Dim Box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(F) F.Modal)
                                   If Box Is Nothing Then Return
                                   Watch.Stop()
                                   Reply(Box)
                               End Sub
        Watch.Start()
        Action()
        Watch.Dispose()
    End Sub

    ''' <summary>
    ''' Clicks the button and answers the message box that it opens with the button Reply, or with
    ''' the default button, which has the focus, for Nothing; returns the box's text, or Nothing
    ''' when no box opened.
    ''' </summary>
    Function Answer(ByVal Reply As String, ByVal Window As Main, ByVal Button As String) As String
        Dim Message As String = Nothing
        WhenModal(Sub() Find(Of Button)(Window, Button).PerformClick(),
                  Sub(Box)
                      Message = CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
                      If Reply Is Nothing Then
                          DirectCast(Box.ActiveControl, Button).PerformClick()
                      Else
                          Box.Controls.OfType(Of Button)().First(Function(B) B.Text.Replace("&", "") = Reply).PerformClick()
                      End If
                  End Sub)
        Application.DoEvents()
        Return Message
    End Function

    ''' <summary>
    ''' True when the control's text can be seen on the screen: dark pixels where it stands.
    ''' </summary>
    Function ShowsText(ByVal Control As Control) As Boolean
        Dim Area As Rectangle = Control.RectangleToScreen(Control.ClientRectangle)
        Using Screen As New Bitmap(Area.Width, Area.Height), Canvas As Graphics = Graphics.FromImage(Screen)
            Canvas.CopyFromScreen(Area.Location, Point.Empty, Area.Size)
            Return Enumerable.Range(0, Area.Width * Area.Height).Any(Function(I) Screen.GetPixel(I Mod Area.Width, I \ Area.Width).GetBrightness() < 0.5)
        End Using
    End Function

    ''' <summary>
    ''' A new empty folder under the temporary folder.
    ''' </summary>
    Function NewFolder() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

End Module
