''' <summary>
''' Final wizard page that can show the collected installation details in a read-only dialog. When
''' the wizard finishes, it can launch StartCenter.exe from the chosen install folder.
''' </summary>
Friend Class PComplete
    Implements IWizardPage

    Public Event Close As IWizardPage.CloseEventHandler Implements IWizardPage.Close

    Private Sub Butview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butview.Click
        ' Builds a throwaway modal window with a docked, scrollable, read-only text box that shows
        ' InstallationInformation.Detail without wrapping.
        Dim f As New Form
        f.Text = "Details"
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        f.Size = New Size(400, 400)
        Dim t As New TextBox
        t.Multiline = True
        t.WordWrap = False
        t.ScrollBars = Windows.Forms.ScrollBars.Both
        t.ReadOnly = True
        t.BackColor = SystemColors.Window
        t.Text = InstallationInformation.Detail
        t.Dock = DockStyle.Fill
        f.Controls.Add(t)
        f.ShowDialog()
        ' Closing a form shown with ShowDialog does not dispose it, so it is released here by
        ' hand.
        f.Dispose()
    End Sub

    Public Sub Begin() Implements IWizardPage.Begin
    End Sub

    Public Function Finish() As Boolean Implements IWizardPage.Finish
        If CBStartCenter.Checked Then
            ' PDestination trims trailing backslashes from Path, so appending "\StartCenter.exe"
            ' gives a single separator.
            System.Diagnostics.Process.Start(InstallationInformation.Path & "\StartCenter.exe")
        End If
        ' Returns True even when nothing is launched, so this page never blocks finishing.
        Finish = True
    End Function
End Class
