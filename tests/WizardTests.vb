Imports Microsoft.Win32

''' <summary>
''' The wizard's pages in turn, through Main as the program joins them.
''' </summary>
Public Class WizardTests

    <Fact>
    Sub StartOpensTheWelcomePage()
        Using Window As Main = OpenMain()
            ' The title carries a warning when the user lacks administrator rights.
            Assert.Equal(If(UserIsAdmin(), "RegToy Setup", "RegToy Setup - You do not have administrator privilege"), Window.Text)
            Assert.True(Page(Of PWelcome)(Window).Visible)
            ' The first page has no Back button.
            Assert.False(Find(Of Button)(Window, "Butback").Visible)
            Assert.True(Find(Of Button)(Window, "Butnext").Visible)
            Assert.True(Find(Of Button)(Window, "Butcancel").Visible)
            ' The copyright line is drawn at the bottom of the background picture.
            Dim Background As Bitmap = DirectCast(Window.BackgroundImage, Bitmap)
            ' Height − 55 must be at least 300 and leave 16 pixels of picture below; a 400-pixel
            ' window gives 345, needing a picture at least 361 tall.
            Assert.InRange(Window.Height - 55, 300, Background.Height - 16)
            Assert.Contains(Enumerable.Range(20, 200), Function(X) Background.GetPixel(X, Window.Height - 47).GetBrightness() < 0.5)
        End Using
    End Sub

    <Fact>
    Sub NextAndBackStepThroughThePages()
        Using Window As Main = OpenMain()
            ' Kept to check how its caption changes page by page.
            Dim NextButton As Button = Find(Of Button)(Window, "Butnext")
            Click(Window, "Butnext")
            Assert.True(Page(Of PDestination)(Window).Visible)
            Click(Window, "Butback")
            Assert.True(Page(Of PWelcome)(Window).Visible)
            Click(Window, "Butnext")
            ' RegToy inside a fresh folder does not exist yet, so Next passes without the
            ' existing-folder question.
            Find(Of TextBox)(Page(Of PDestination)(Window), "TB").Text = IO.Path.Combine(NewFolder(), "RegToy")
            Find(Of CheckBox)(Window, "CBsm").Checked = False
            Click(Window, "Butnext")
            Assert.True(Page(Of POptions)(Window).Visible)
            Assert.Equal("Next  >", NextButton.Text)
            ' Options, then Optimize, leads to Ready.
            Click(Window, "Butnext")
            Click(Window, "Butnext")
            Assert.True(Page(Of PReady)(Window).Visible)
            Assert.Equal("Install", NextButton.Text)
            ' Next on Ready starts the install.
            Click(Window, "Butnext")
            ' The Install page moves on to Complete by itself.
            Assert.True(Page(Of PComplete)(Window).Visible)
            Assert.Equal("Finish", NextButton.Text)
            ' Complete hides Back and Cancel, leaving only Finish.
            Assert.False(Find(Of Button)(Window, "Butback").Visible)
            Assert.False(Find(Of Button)(Window, "Butcancel").Visible)
            Click(Window, "Butnext")
            Assert.True(Window.IsDisposed)
        End Using
    End Sub

    <Fact>
    Sub CancelAsksBeforeClosing()
        Using Window As Main = OpenMain()
            ' No is the default answer.
            Assert.Contains("Are you sure you want to exit ?", Answer(Nothing, Window, "Butcancel"))
            Assert.False(Window.IsDisposed)
            ' Yes closes and disposes the window.
            Answer("Yes", Window, "Butcancel")
            Assert.True(Window.IsDisposed)
        End Using
    End Sub

    <Fact>
    Sub WelcomeShowsTheDateAndTheInfoText()
        Using Window As Main = OpenMain()
            Dim Welcome As PWelcome = Page(Of PWelcome)(Window)
            Assert.StartsWith("Current version is created on : 2009/1/25" & CrLf, Find(Of LinkLabel)(Welcome, "LLb").Text)
            Assert.StartsWith("RegToy is a suite of utilities", Find(Of TextBox)(Welcome, "TBinfo").Text)
            ' ShowsText reads screen pixels, so this checks the label's text is actually visible,
            ' not merely set.
            Assert.True(ShowsText(Find(Of Label)(Welcome, "Lb1")))
        End Using
    End Sub

    <Fact>
    Sub DestinationStoresAGoodFolderAndTheChoices()
        Using Window As Main = OpenAt(Of PDestination)()
            Dim Destination As PDestination = Page(Of PDestination)(Window)
            Dim Folder As String = IO.Path.Combine(NewFolder(), "RegToy")
            Assert.Equal("At least 6.3 MB of free disk space is required.", Find(Of Label)(Destination, "Lbsize").Text)
            ' Installing for all users is offered only to administrators.
            Assert.Equal(UserIsAdmin(), Find(Of RadioButton)(Destination, "RBall").Enabled)
            ' The trailing backslash is dropped when stored, as the Path assert shows.
            Find(Of TextBox)(Destination, "TB").Text = Folder & "\"
            Find(Of CheckBox)(Destination, "CBdi").Checked = True
            Click(Window, "Butnext")
            Assert.True(Page(Of POptions)(Window).Visible)
            Assert.Equal(Folder, InstallationInformation.Path)
            ' The Start Menu box is checked by default, and the current user is the default
            ' audience.
            Assert.True(InstallationInformation.CreateStartMenuIcon)
            Assert.True(InstallationInformation.CreateDesktopIcon)
            Assert.False(InstallationInformation.InstallForAllUser)
            Assert.True(InstallationInformation.InstallForCurrentUser)
        End Using
    End Sub

    <Fact>
    Sub DestinationRefusesOtherFoldersWithTheirMessages()
        Using Window As Main = OpenAt(Of PDestination)()
            Dim Folder As TextBox = Find(Of TextBox)(Page(Of PDestination)(Window), "TB")
            ' A relative path is refused with the message in Strings(0).
            Folder.Text = "RegToy"
            Assert.Equal(Utils.Strings(0), Answer("OK", Window, "Butnext"))
            Folder.Text = ""
            ' For an empty path the expected message is the one Path.GetPathRoot("") throws with.
            Dim Empty As String = Assert.ThrowsAny(Of ArgumentException)(Function() IO.Path.GetPathRoot("")).Message
            Assert.Equal(Empty, Answer("OK", Window, "Butnext"))
            Assert.True(Page(Of PDestination)(Window).Visible)
            Folder.Text = NewFolder()
            ' An existing folder prompts with Strings(2), its {0} replaced by the path; the
            ' default answer keeps the page.
            Assert.Equal(Utils.Strings(2).Replace("{0}", Folder.Text), Answer(Nothing, Window, "Butnext"))
            Assert.True(Page(Of PDestination)(Window).Visible)
            ' Yes accepts the existing folder and moves on.
            Answer("Yes", Window, "Butnext")
            Assert.True(Page(Of POptions)(Window).Visible)
        End Using
    End Sub

    <Fact>
    Sub OptionsShowsTheTranslatorAndStoresTheChoices()
        ' A previously saved language is read back when the page opens.
        Registry.CurrentUser.CreateSubKey(Utils.RTSubKey).SetValue("Language", "Czech")
        Using Window As Main = OpenAt(Of POptions)()
            Dim Language As ComboBox = Find(Of ComboBox)(Window, "CbB")
            ' Nine languages are offered.
            Assert.Equal(9, Language.Items.Count)
            ' The language installed before is read back from the registry.
            Assert.Equal("Czech", Language.Text)
            ' Index 0 shows a label of its own instead of translator credits.
            Language.SelectedIndex = 0
            Assert.Equal("My mother language", Find(Of Label)(Window, "Lblang1").Text)
            ' Setting the text selects French, and its translator credits fill the labels.
            Language.Text = "French"
            Assert.Equal("Translated by : Remy Caron", Find(Of Label)(Window, "Lblang1").Text)
            Assert.Equal("http://www.french-translator.example", Find(Of LinkLabel)(Window, "Lblang3").Text)
            Assert.Equal("french.translator@mail.example", Find(Of LinkLabel)(Window, "Lblang4").Text)
            ' These checkboxes are stored into InstallationInformation on Next.
            Find(Of CheckBox)(Window, "CBdelst").Checked = True
            Find(Of CheckBox)(Window, "CBEnableCM").Checked = False
            Click(Window, "Butnext")
            Assert.Equal("French", InstallationInformation.SelectedLanguage)
            Assert.True(InstallationInformation.DeleteSettings)
            Assert.False(InstallationInformation.EnableContextMenu)
        End Using
    End Sub

    <Fact>
    Sub OptimizeChecksRecommendedAllOrNone()
        Using Window As Main = OpenAt(Of POptimize)()
            Dim Files As ListView = Find(Of ListView)(Window, "LV")
            Dim Checked As Func(Of String()) = Function() Files.CheckedItems.Cast(Of ListViewItem)().Select(Function(Item) Item.Text).ToArray()
            ' Twenty-four files are listed, and by default only the three recommended ones are
            ' checked.
            Assert.Equal(24, Files.Items.Count)
            Assert.Equal({"MineLor.dll", "RegToy.exe", "ShellExtension.exe"}, Checked())
            ' RB2 checks all, RB3 none, and RB1 restores the recommended three.
            Find(Of RadioButton)(Window, "RB2").Checked = True
            Assert.Equal(24, Checked().Length)
            Find(Of RadioButton)(Window, "RB3").Checked = True
            Assert.Empty(Checked())
            Find(Of RadioButton)(Window, "RB1").Checked = True
            Assert.Equal(3, Checked().Length)
            Click(Window, "Butnext")
            ' Next stores the checked names in list order.
            Assert.Equal(Checked(), InstallationInformation.FilesToNGEN)
        End Using
    End Sub

    <Fact>
    Sub ReadySummarisesEveryChoiceOnEachVisit()
        Using Window As Main = OpenAt(Of POptions)()
            Find(Of CheckBox)(Window, "CBdelst").Checked = True
            Click(Window, "Butnext")
            Click(Window, "Butnext")
            Dim Summary As TextBox = Find(Of TextBox)(Page(Of PReady)(Window), "TB")
            ' Each native-image name is followed by " ,"; no desktop line appears, since its box
            ' is unchecked by default.
            Assert.Equal("Install RegToy for current user only" & CrLf & CrLf &
                         "Destination location :" & CrLf & "     " & InstallationInformation.Path & CrLf & CrLf &
                         "Create a Start Menu folder" & CrLf &
                         "Language : " & InstallationInformation.SelectedLanguage & CrLf &
                         "Delete previous version's custom setting" & CrLf &
                         "Generate Native Image for : MineLor.dll , RegToy.exe , ShellExtension.exe ," & CrLf, Summary.Text)
            Click(Window, "Butback")
            ' With no files chosen the native-image line must vanish.
            Find(Of RadioButton)(Window, "RB3").Checked = True
            Click(Window, "Butnext")
            ' The summary is rebuilt on each visit, not appended to, so it now ends with the
            ' delete line.
            Assert.EndsWith("Delete previous version's custom setting" & CrLf, Summary.Text)
            Assert.StartsWith("Install RegToy for current user only" & CrLf & CrLf & "Destination", Summary.Text)
        End Using
    End Sub

End Class
