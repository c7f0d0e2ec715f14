''' <summary>
''' Wizard page that picks which of the program's files go into InstallationInformation.FilesToNGEN.
''' Load fills LV from Files and sets a radio preset. RB_CheckedChanged turns the preset into check
''' marks, and Finish copies the checked item texts into the shared list. Non-administrators get
''' RB3, which clears every check, and a disabled page.
''' </summary>
Friend Class POptimize
    Implements IWizardPage

    Private Sub POptimize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each s As String In Files
            LV.Items.Add(s)
        Next
        ' The preset is set after the items are added, so the CheckedChanged event it raises finds
        ' a filled list.
        If UserIsAdmin() Then
            RB1.Checked = True
        Else
            RB3.Checked = True
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Field initializers run in the constructor, so the array is ready before Load, and its order
    ''' decides which three entries RB1 selects.
    ''' </summary>
    Dim Files() As String = New String() {"MineLor.dll", "RegToy.exe", "ShellExtension.exe", "FileRenamer.exe", "DiskCleaner.exe", _
                                          "FileEncryptor.exe", "FileSplitter.exe", "IconManager.exe", "MemoryCleaner.exe", _
                                          "MiscTools.exe", "Options.exe", "RegistryBackup.exe", "RegistryCleaner.exe", _
                                          "RenewRegistry.exe", "ScreenCapture.exe", "SecureDelete.exe", "ServiceManager.exe", _
                                          "ShutdownScheduler.exe", "StartCenter.exe", "StartUpManager.exe", "Uninstall.exe", _
                                          "UninstallManager.exe", "WallpaperChanger.exe", "WindowManager.exe"}

#Region "IWizardPage"
    Sub Begin() Implements IWizardPage.Begin

    End Sub

    Public Event Close As IWizardPage.CloseEventHandler Implements IWizardPage.Close

    Public Function Finish() As Boolean Implements IWizardPage.Finish
        ' Clearing first keeps a repeated Finish call from adding duplicate entries.
        InstallationInformation.FilesToNGEN.Clear()
        For Each Col As ListViewItem In LV.CheckedItems
            InstallationInformation.FilesToNGEN.Add(Col.Text)
        Next
        Return True
    End Function
#End Region

    Private Sub RB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB1.CheckedChanged, RB2.CheckedChanged, RB3.CheckedChanged

        If RB1.Checked Then
            ' Indexes 0 to 2 are MineLor.dll, RegToy.exe and ShellExtension.exe. With 24 items,
            ' indexes 3 to 23 are then unchecked.
            For I = 0 To 2
                LV.Items(I).Checked = True
            Next
            For I = 3 To LV.Items.Count - 1
                LV.Items(I).Checked = False
            Next
        ElseIf RB2.Checked Then
            For Each Col As ListViewItem In LV.Items
                Col.Checked = True
            Next
        ElseIf RB3.Checked Then
            For Each Col As ListViewItem In LV.Items
                Col.Checked = False
            Next
        End If
    End Sub
End Class
