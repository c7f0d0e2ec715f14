''' <summary>
''' Runs a setup wizard window. On load it takes the window icon from a resource in the running
''' executable, paints a banner onto the background image, and registers seven pages with a Wizard
''' in the same order as the Page enum. The Next and Back buttons only ask the wizard to move. The
''' tracked page changes only when the wizard raises FinishNext or FinishBack, and UpdateButtons
''' then sets button visibility and captions from it. FinishWizard or a confirmed cancel closes the
''' window.
''' </summary>
Friend Class Main

    Declare Auto Function LoadImage Lib "user32.dll" (ByVal hInst As IntPtr, ByVal lpszName As String, ByVal uType As LoadImageTypes, ByVal cxDesired As Int32, ByVal cyDesired As Int32, ByVal fuLoad As Int32) As IntPtr
    Declare Auto Function GetModuleHandle Lib "kernel32.dll" (ByVal lpModuleName As String) As IntPtr
    Declare Auto Function LoadLibrary Lib "kernel32.dll" (ByVal lpLibFileName As String) As IntPtr
    Declare Function FreeLibrary Lib "kernel32.dll" (ByVal hLibModule As Int32) As Boolean
    Enum LoadImageTypes
        Bitmap = 0
        Icon = 1
        Cursor = 2
    End Enum

    Private CurrentPage As Page
    Private WithEvents W As Wizard

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = LoadIcon(Application.ExecutablePath, 32512, 48, 48)
        If UserIsAdmin() = False Then Text &= " - You do not have administrator privilege"
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserMouse, True)
        DrawBackground()
        ' The pages must be added in Page enum order, because CurrentPage is moved by plus or
        ' minus one and compared against those enum values.
        W = New Wizard(Me, New Point(5, 40))
        W.Add(New PWelcome)
        W.Add(New PDestination)
        W.Add(New POptions)
        W.Add(New POptimize)
        W.Add(New PReady)
        W.Add(New PInstall)
        W.Add(New PComplete)
        W.Start()
        CurrentPage = Page.Welcome
    End Sub

    Private Enum Page
        Welcome
        Destination
        Options
        Optimize
        Ready
        Install
        Complete
    End Enum

    Private Sub W_FinishNext() Handles W.FinishNext
        ' This runs after the wizard has moved, so the buttons always match the page being shown.
        CurrentPage += 1
        UpdateButtons()
    End Sub

    Private Sub W_FinishBack() Handles W.FinishBack
        CurrentPage -= 1
        UpdateButtons()
    End Sub

    Private Sub W_FinishWizard() Handles W.FinishWizard
        Close()
    End Sub

    Private Sub Butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butcancel.Click
        If MessageBox.Show("The installation is not yet complete ." & CrLf & "Are you sure you want to exit ?", "RegToy Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then Close()
    End Sub

    Private Sub Butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butnext.Click
        W.NextPage()
    End Sub

    Private Sub Butback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butback.Click
        W.PreviousPage()
    End Sub

    Private Sub UpdateButtons()
        ' Before Install, all three buttons show. On Install, none show. On Complete, only Next
        ' shows, captioned Finish.
        Butback.Visible = CurrentPage < Page.Install
        Butcancel.Visible = CurrentPage < Page.Install
        Butnext.Visible = (Not CurrentPage = Page.Install)
        Select Case CurrentPage
            Case Page.Ready : Butnext.Text = "Install"
            Case Page.Complete : Butnext.Text = "Finish"
            Case Else : Butnext.Text = "Next  >"
        End Select
    End Sub

    Private Sub DrawBackground()
        ' This draws straight onto the existing BackgroundImage, so the form must already have one
        ' set.
        Dim g As Graphics = Graphics.FromImage(BackgroundImage)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        g.DrawIcon(Icon, 10, 0)
        g.DrawString("RegToy Setup . Version 0.7.0.0", New Font("Verdana", 16, FontStyle.Bold), New SolidBrush(ForeColor), 60, 15)
        g.DrawString(My.Application.Info.Copyright, New Font("Verdana", 10, FontStyle.Bold), New SolidBrush(ForeColor), 20, Height - 55)
        g.Dispose()
    End Sub

    Function LoadIcon(ByVal File As String, ByVal ID As Integer, ByVal Width As Integer, ByVal Height As Integer) As Icon
        If File Is Nothing OrElse File.Length = 0 Then Return Nothing
        Dim CloseHandleWhenDone As Boolean = False
        ' GetModuleHandle finds an already loaded module without taking a reference. LoadLibrary
        ' adds one, so only that path must be freed.
        Dim hModule As IntPtr = GetModuleHandle(File)
        If hModule = IntPtr.Zero Then
            hModule = LoadLibrary(File)
            CloseHandleWhenDone = True
        End If
        If hModule = IntPtr.Zero Then Return Nothing
        ' The resource ID is passed as a "#" string with a load-flag value of zero.
        Dim IconHandle As IntPtr = LoadImage(hModule, "#" & MakeIntResource(ID), LoadImageTypes.Icon, Width, Height, Nothing)
        If CloseHandleWhenDone Then FreeLibrary(hModule.ToInt32())
        If Not IconHandle = IntPtr.Zero Then Return Icon.FromHandle(IconHandle)
        Return Nothing
    End Function

    Shared Function MakeIntResource(ByVal res As Integer) As Integer
        ' This keeps the low 16 bits, so 65537 becomes 1.
        Return 65535 And res
    End Function
End Class
