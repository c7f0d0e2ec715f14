Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Wizard page that carries out the choices of InstallationInformation. Each step is written as a
''' line to Detail, a failing one with its message while the rest go on; Begin then raises Close,
''' so the wizard moves on to Complete by itself.
''' </summary>
Friend Class PInstall
    Implements IWizardPage

    Public Event Close As IWizardPage.CloseEventHandler Implements IWizardPage.Close

    Public Sub Begin() Implements IWizardPage.Begin
        If InstallationInformation.DeleteSettings Then RunStep("Delete previous settings", AddressOf DeleteSettings)
        RunStep("Copy files to " & InstallationInformation.Path, AddressOf CopyFiles)
        RunStep("Set language to " & InstallationInformation.SelectedLanguage, AddressOf SetLanguage)
        If InstallationInformation.EnableContextMenu Then RunStep("Enable shell context menu", AddressOf EnableContextMenu)
        If InstallationInformation.CreateStartMenuIcon Then RunStep("Create Start Menu folder", AddressOf CreateStartMenuIcon)
        If InstallationInformation.CreateDesktopIcon Then RunStep("Create Desktop Icon", AddressOf CreateDesktopIcon)
        For Each File As String In InstallationInformation.FilesToNGEN
            RunStep("Generate Native Image for " & File, Sub() GenerateNativeImage(File))
        Next
        RaiseEvent Close(Me)
    End Sub

    Public Function Finish() As Boolean Implements IWizardPage.Finish
        Return True
    End Function

    ''' <summary>
    ''' Shows the step on the page and writes it to Detail, followed by its message if it fails.
    ''' </summary>
    Private Sub RunStep(ByVal Name As String, ByVal DoStep As Action)
        Lbstep.Text = Name & " ..."
        Lbstep.Refresh()
        InstallationInformation.Detail &= Name & CrLf
        Try
            DoStep()
        Catch ex As Exception
            InstallationInformation.Detail &= "     Failed : " & ex.Message & CrLf
        End Try
    End Sub

    Private Sub DeleteSettings()
        Registry.CurrentUser.DeleteSubKeyTree(Utils.RTSubKey, False)
    End Sub

    ''' <summary>
    ''' Copies the suite from the Files folder beside the setup executable.
    ''' </summary>
    Private Sub CopyFiles()
        Dim Source As String = Path.Combine(Path.GetDirectoryName(GetType(PInstall).Assembly.Location), "Files")
        Directory.CreateDirectory(InstallationInformation.Path)
        For Each File As String In Directory.GetFiles(Source)
            IO.File.Copy(File, InstallationInformation.Path & "\" & Path.GetFileName(File), True)
        Next
    End Sub

    Private Sub SetLanguage()
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(Utils.RTSubKey)
            Key.SetValue("Language", InstallationInformation.SelectedLanguage)
        End Using
    End Sub

    Private Sub EnableContextMenu()
        Dim Hive As RegistryKey = If(InstallationInformation.InstallForAllUser, Registry.LocalMachine, Registry.CurrentUser)
        Using Key As RegistryKey = Hive.CreateSubKey("Software\Classes\*\shell\RegToy\command")
            Key.SetValue("", """" & InstallationInformation.Path & "\ShellExtension.exe"" ""%1""")
        End Using
    End Sub

    Private Sub CreateStartMenuIcon()
        Dim Folder As Environment.SpecialFolder = If(InstallationInformation.InstallForAllUser, Environment.SpecialFolder.CommonPrograms, Environment.SpecialFolder.Programs)
        CreateShortcut(Environment.GetFolderPath(Folder) & "\RegToy\StartCenter.lnk")
    End Sub

    Private Sub CreateDesktopIcon()
        Dim Folder As Environment.SpecialFolder = If(InstallationInformation.InstallForAllUser, Environment.SpecialFolder.CommonDesktopDirectory, Environment.SpecialFolder.DesktopDirectory)
        CreateShortcut(Environment.GetFolderPath(Folder) & "\RegToy.lnk")
    End Sub

    Private Sub CreateShortcut(ByVal LinkPath As String)
        Directory.CreateDirectory(Path.GetDirectoryName(LinkPath))
        Using Link As New ShellShortcut(LinkPath)
            Link.Path = InstallationInformation.Path & "\StartCenter.exe"
            Link.WorkingDirectory = InstallationInformation.Path
            Link.Description = "RegToy StartCenter"
            Link.Save()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the runtime's ngen.exe without a window, waits for it and writes its output to Detail.
    ''' </summary>
    Private Sub GenerateNativeImage(ByVal File As String)
        Dim Info As New ProcessStartInfo(Path.Combine(RuntimeEnvironment.GetRuntimeDirectory(), "ngen.exe"), "install """ & InstallationInformation.Path & "\" & File & """")
        Info.UseShellExecute = False
        Info.CreateNoWindow = True
        Info.RedirectStandardOutput = True
        Using Ngen As Process = Process.Start(Info)
            InstallationInformation.Detail &= Ngen.StandardOutput.ReadToEnd()
            Ngen.WaitForExit()
        End Using
    End Sub
End Class
