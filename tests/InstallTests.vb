Imports Microsoft.Win32

''' <summary>
''' The Install page carrying out the choices, and the Complete page after it.
''' </summary>
Public Class InstallTests

    ''' <summary>
    ''' Runs the Install page on the choices as the earlier pages leave them; True if it raised Close.
    ''' </summary>
    Private Shared Function Install(ByVal Destination As String, ByVal ParamArray FilesToNGEN() As String) As Boolean
        ' Only Path, FilesToNGEN and Detail are set here; the other shared choices stay as earlier
        ' tests left them, so each test sets every flag it relies on.
        InstallationInformation.Path = Destination
        ' The shared list would otherwise keep names from earlier runs.
        InstallationInformation.FilesToNGEN.Clear()
        InstallationInformation.FilesToNGEN.AddRange(FilesToNGEN)
        ' RunStep only appends to Detail, so it is emptied first for the asserts to see this run
        ' alone.
        InstallationInformation.Detail = ""
        Dim Closed As Boolean = False
        Using Page As New PInstall
            AddHandler Page.Close, Sub(Sender) Closed = True
            ' Begin runs every step on this thread and raises Close at its end, so Closed is set
            ' before it returns.
            Page.Begin()
        End Using
        Return Closed
    End Function

    <Fact>
    Sub InstallCarriesOutEveryChoice()
        ' CopyFiles reads the Files folder beside PInstall's assembly; the test assembly copied in
        ' as StartCenter.exe gives the ngen step a real .NET assembly to read.
        Dim Payload As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PInstall).Assembly.Location), "Files")
        IO.Directory.CreateDirectory(Payload)
        IO.File.Copy(GetType(InstallTests).Assembly.Location, IO.Path.Combine(Payload, "StartCenter.exe"), True)
        ' An extra value for DeleteSettings to remove; the later check that only Language remains
        ' shows deletion ran before SetLanguage.
        Registry.CurrentUser.CreateSubKey(Utils.RTSubKey).SetValue("Custom", "1")
        InstallationInformation.DeleteSettings = True
        InstallationInformation.SelectedLanguage = "French"
        InstallationInformation.EnableContextMenu = True
        ' Current user means the CurrentUser hive and the user's desktop, so no administrator
        ' rights are needed.
        InstallationInformation.InstallForAllUser = False
        InstallationInformation.CreateStartMenuIcon = False
        InstallationInformation.CreateDesktopIcon = True
        Dim Destination As String = IO.Path.Combine(NewFolder(), "RegToy")
        Try
            Assert.True(Install(Destination, "StartCenter.exe"))
        Finally
            ' The payload is removed even if Install throws, so other tests never copy it.
            IO.Directory.Delete(Payload, True)
        End Try
        Assert.True(IO.File.Exists(IO.Path.Combine(Destination, "StartCenter.exe")))
        Using Settings As RegistryKey = Registry.CurrentUser.OpenSubKey(Utils.RTSubKey)
            Assert.Equal({"Language"}, Settings.GetValueNames())
            Assert.Equal("French", Settings.GetValue("Language"))
        End Using
        Using Verb As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Classes\*\shell\RegToy\command")
            ' The verb's command quotes the installed path and passes the clicked file as "%1".
            Assert.Equal("""" & Destination & "\ShellExtension.exe"" ""%1""", Verb.GetValue(""))
        End Using
        Using Link As New ShellShortcut(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\RegToy.lnk")
            Assert.Equal(Destination & "\StartCenter.exe", Link.Path)
        End Using
        Assert.Equal("Delete previous settings" & CrLf &
                     "Copy files to " & Destination & CrLf &
                     "Set language to French" & CrLf &
                     "Enable shell context menu" & CrLf &
                     "Create Desktop Icon" & CrLf &
                     "Generate Native Image for StartCenter.exe" & CrLf &
                     "Compiling assembly RegToySetup.Tests", InstallationInformation.Detail.Split(","c)(0))
    End Sub

    <Fact>
    Sub AFailingStepIsWrittenAndTheRestGoOn()
        Dim Blocked As String = IO.Path.Combine(NewFolder(), "RegToy")
        ' A file at the destination path makes CopyFiles' CreateDirectory throw, so the copy step
        ' fails.
        IO.File.WriteAllText(Blocked, "")
        InstallationInformation.DeleteSettings = False
        InstallationInformation.SelectedLanguage = "Czech"
        InstallationInformation.EnableContextMenu = False
        InstallationInformation.CreateStartMenuIcon = False
        InstallationInformation.CreateDesktopIcon = False
        ' Close is still raised after a failed step.
        Assert.True(Install(Blocked, "MineLor.dll"))
        ' DeleteSettings is False, so the copy step is the first line, followed at once by its
        ' Failed line.
        Assert.StartsWith("Copy files to " & Blocked & CrLf & "     Failed : ", InstallationInformation.Detail)
        Assert.Contains("Generate Native Image for MineLor.dll" & CrLf & "Error compiling", InstallationInformation.Detail)
        ' SetLanguage runs after the failed copy, showing the later steps go on.
        Assert.Equal("Czech", Registry.CurrentUser.OpenSubKey(Utils.RTSubKey).GetValue("Language"))
    End Sub

    <Fact>
    Sub CompleteShowsTheDetailsAndLaunchesStartCenter()
        Using Window As Main = OpenAt(Of PDestination)()
            ' Mono has no Programs folder: a Start Menu folder would land at /RegToy.
            Find(Of CheckBox)(Window, "CBsm").Checked = False
            ' Moving on passes through Install, whose Begin runs the steps and moves the wizard on
            ' to Complete.
            MoveTo(Of PComplete)(Window)
            Dim Details As String = Nothing
            ' Butview opens a modal box; WhenModal's timer reads its single TextBox and closes it.
            WhenModal(Sub() Find(Of Button)(Window, "Butview").PerformClick(), Sub(Box)
                                                            Details = Box.Controls.OfType(Of TextBox)().Single().Text
                                                            Box.Close()
                                                        End Sub)
            Assert.Equal(InstallationInformation.Detail, Details)
            ' The installed StartCenter.exe is replaced by one that leaves a mark when it starts.
            Dim Mark As String = IO.Path.Combine(InstallationInformation.Path, "started")
            ' A shell script replaces the program, and chmod makes it executable so it can be
            ' started.
            IO.File.WriteAllText(InstallationInformation.Path & "\StartCenter.exe", "#!/bin/sh" & vbLf & "touch '" & Mark & "'" & vbLf)
            Process.Start("chmod", "+x " & InstallationInformation.Path & "/StartCenter.exe").WaitForExit()
            ' With CBStartCenter checked, Finish starts the installed StartCenter and closes the
            ' window.
            Find(Of CheckBox)(Window, "CBStartCenter").Checked = True
            Click(Window, "Butnext")
            Assert.True(Window.IsDisposed)
            ' The program runs as a separate process, so the mark is polled every 100 ms for about
            ' ten seconds.
            Dim Waited As Integer = 0
            Do Until IO.File.Exists(Mark) OrElse Waited > 100
                Threading.Thread.Sleep(100)
                Waited += 1
            Loop
            Assert.True(IO.File.Exists(Mark))
        End Using
    End Sub

End Class
