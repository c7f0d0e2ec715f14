''' <summary>
''' Wizard page for choosing the install folder and whether to install for all users or only the
''' current user. On load it fills in the saved path, or Program Files\RegToy, and the size label.
''' Finish validates the path through PathIsInvalid and asks for confirmation before reusing an
''' existing folder. Only after that does it write the choices into the shared
''' InstallationInformation that later pages read.
''' </summary>
Friend Class PDestination
    Implements IWizardPage

    Public Event Close As IWizardPage.CloseEventHandler Implements IWizardPage.Close

    Private Sub PDestination_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (InstallationInformation.Path Is Nothing) OrElse (InstallationInformation.Path.Length = 0) Then
            TB.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\RegToy"
        Else
            TB.Text = InstallationInformation.Path
        End If
        ' The label text carries a "[mb]" placeholder that is filled with the computed size.
        Lbsize.Text = Lbsize.Text.Replace("[mb]", Utils.InstallationSize)
        ' Non-admin users cannot choose the all-users option.
        RBall.Enabled = Utils.UserIsAdmin()
    End Sub

    Private Sub Butbrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butbrowse.Click
        If FBD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A RegToy subfolder is appended, so picking "D:\Apps" gives "D:\Apps\RegToy".
            TB.Text = FBD.SelectedPath & "\RegToy"
        End If
    End Sub

    Public Function Finish() As Boolean Implements IWizardPage.Finish
        ' An empty result means valid, "1" and "2" are codes, and any other text is an exception
        ' message.
        Dim msg As String = PathIsInvalid(TB.Text)
        If msg.Length > 0 Then
            Select Case msg
                Case 1
                    MessageBox.Show(Utils.Strings(0), "RegToy Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case 2
                    MessageBox.Show(Utils.Strings(1), "RegToy Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Else
                    MessageBox.Show(msg, "RegToy Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
            Finish = False
        ElseIf System.IO.Directory.Exists(TB.Text) AndAlso MessageBox.Show(Utils.Strings(2).Replace("{0}", TB.Text), "RegToy Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Finish = False
        Else
            ' Trailing backslashes are trimmed so later code can append "\file" safely.
            InstallationInformation.Path = TB.Text.TrimEnd("\"c)
            InstallationInformation.CreateStartMenuIcon = CBsm.Checked
            InstallationInformation.CreateDesktopIcon = CBdi.Checked
            InstallationInformation.InstallForAllUser = RBall.Checked
            ' The two scope flags are always set as opposites.
            InstallationInformation.InstallForCurrentUser = Not InstallationInformation.InstallForAllUser
            Finish = True
        End If
    End Function

    Public Sub Begin() Implements IWizardPage.Begin
    End Sub

    Private Shared Function PathIsInvalid(ByVal path As String) As String
        Dim pathRoot As String
        Try
            ' GetPathRoot throws on malformed paths, and that message is returned for display.
            pathRoot = System.IO.Path.GetPathRoot(path)
        Catch ex As Exception
            Return ex.Message
        End Try
        ' A relative path has an empty root and "\RegToy" has "\", while "C:\RegToy" gives "C:\". Where "/"
        ' is the directory separator, "/" is the root of every full path.
        If pathRoot.Length = 0 Or (pathRoot.Length = 1 And Not (pathRoot = "/" And IO.Path.DirectorySeparatorChar = "/"c)) Then
            Return 1
        ElseIf Not System.IO.Directory.Exists(pathRoot) Then
            Return 2
        End If
        ' A network share's root, such as "\\server\share", names no drive and is no CD-ROM.
        If pathRoot.StartsWith("\\") Then Return ""
        ' At this point pathRoot is a drive root such as "C:\", so DriveInfo can report its type.
        Dim driveInfo As New System.IO.DriveInfo(pathRoot)
        ' A CD-ROM root gets the same code as a missing root.
        If driveInfo.DriveType = System.IO.DriveType.CDRom Then
            Return 2
        Else
            Return ""
        End If
    End Function
End Class
