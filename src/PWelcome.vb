''' <summary>
''' Opening page whose link label text gets DateCreated in place of "{0}" when the page loads.
''' Clicking the link opens a web page through Process.Start. Begin does nothing, Finish returns
''' True, and Close is never raised.
''' </summary>
Friend Class PWelcome
    Implements IWizardPage

    Public Event Close(ByVal sender As IWizardPage) Implements IWizardPage.Close

    Private Sub PWelcome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LLb.Text = LLb.Text.Replace("{0}", DateCreated)
    End Sub

    Private Sub LLb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLb.LinkClicked
        Process.Start("http://author-homepage.example/")
    End Sub

    Function Finish() As Boolean Implements IWizardPage.Finish
        Return True
    End Function

    Sub Begin() Implements IWizardPage.Begin
    End Sub
End Class
