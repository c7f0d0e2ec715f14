''' <summary>
''' Shows a read-only summary of the chosen install options before installing. Begin clears the text
''' box first, so each visit rebuilds the summary instead of adding to it. It writes the install
''' scope, destination path, language, and optional Start Menu, desktop and delete-settings lines,
''' all taken from InstallationInformation. Each NGEN file is written as " name ,", so the list ends
''' with a trailing comma. Finish returns True, so leaving is never blocked, and Close is never
''' raised here.
''' </summary>
Friend Class PReady
    Implements IWizardPage

    Sub Begin() Implements IWizardPage.Begin
        TB.Clear()
        If InstallationInformation.InstallForAllUser Then
            TB.AppendText("Install RegToy for all user" & CrLf & CrLf)
        Else
            TB.AppendText("Install RegToy for current user only" & CrLf & CrLf)
        End If
        TB.AppendText("Destination location :" & CrLf & "     " & InstallationInformation.Path & CrLf & CrLf)
        If InstallationInformation.CreateStartMenuIcon Then TB.AppendText("Create a Start Menu folder" & CrLf)
        If InstallationInformation.CreateDesktopIcon Then TB.AppendText("Create a Desktop Icon" & CrLf)
        TB.AppendText("Language : " & InstallationInformation.SelectedLanguage & CrLf)
        If InstallationInformation.DeleteSettings Then TB.AppendText("Delete previous version's custom setting" & CrLf)
        If InstallationInformation.FilesToNGEN.Count > 0 Then
            TB.AppendText("Generate Native Image for :")
            For Each S As String In InstallationInformation.FilesToNGEN
                TB.AppendText(" " & S & " ,")
            Next
            TB.AppendText(CrLf)
        End If
    End Sub

    Function Finish() As Boolean Implements IWizardPage.Finish
        Return True
    End Function

    Public Event Close(ByVal sender As IWizardPage) Implements IWizardPage.Close
End Class
