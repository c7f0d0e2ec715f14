' Wizard page that collects the interface language, the delete-settings flag and the context-menu
' flag, which Finish writes into InstallationInformation. On load, LoadLang parses the Languages
' table into LLang, the combo box is filled in that order, and the current choice is read from the
' registry. Picking an entry shows its credits in three labels, and two of them open their text
' through the shell when clicked.
Imports Microsoft.Win32

Friend Class POptions
    Implements IWizardPage
   
#Region "IWizardPage"
    Public Event Close As IWizardPage.CloseEventHandler Implements IWizardPage.Close

    Public Function Finish() As Boolean Implements IWizardPage.Finish
        InstallationInformation.SelectedLanguage = CbB.Text
        InstallationInformation.DeleteSettings = CBdelst.Checked
        InstallationInformation.EnableContextMenu = CBEnableCM.Checked
        Return True
    End Function

    Sub Begin() Implements IWizardPage.Begin
        
    End Sub

#End Region

#Region "Language"

    ''' <summary>
    ''' Only LoadLang fills this list, and it runs once per Load. A second call would append the
    ''' same entries again.
    ''' </summary>
    Private LLang As New List(Of LangInfo)

    ''' <summary>
    ''' Each entry holds four pipe-separated fields: language, credit line, web page and e-mail. A
    ''' field may be empty, but its separator must stay.
    ''' </summary>
    Private Shared ReadOnly Languages() As String = New String() {"Arabic|قام بالترجمة و التحسين سامي خليل|http://www.arabic-translator.example|arabic.translator@mail.example", _
                            "Czech|Přeložil : Petr Dvořák|http://www.czech-translator.example|czech.translator@mail.example", _
                            "English|Translated by : Bao Le|http://www.regtoy-author.example|author@mail.example", _
                            "French|Translated by : Remy Caron|http://www.french-translator.example|french.translator@mail.example", _
                            "Hungarian|Fordította: Kovács Péter|Nincs|hungarian.translator@mail.example", _
                            "Italian|Translated by : Marco Rossi|http://www.italian-translator.example|italian.translator@mail.example", _
                            "Italiano (Italian)|Translated by : Giulio B||", _
                            "Romanian|Translated by: Andrei Popescu|http://romanian-translator.example/|romanian.translator@mail.example"}

    Private Sub POptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLang()
        For I As Integer = 0 To LLang.Count - 1
            CbB.Items.Add(LLang(I).Language)
        Next

        ' If the subkey is absent, OpenSubKey returns Nothing and the GetValue call throws. The
        ' catch then falls back to English, the same default used when only the value is missing.
        Try
            CbB.Text = CStr(Registry.CurrentUser.OpenSubKey(Utils.RTSubKey).GetValue("Language", "English"))
        Catch
            CbB.Text = "English"
        End Try
    End Sub

    Private Sub LoadLang()
        For I As Integer = 0 To Languages.Length - 1
            ' An entry with fewer than four fields makes strs(3) throw IndexOutOfRangeException.
            ' An entry ending in two pipes gives an empty web page and e-mail.
            Dim strs() As String = Languages(I).Split("|"c)
            Dim Lang As New LangInfo
            Lang.Language = strs(0)
            Lang.Author = strs(1)
            Lang.WebPage = strs(2)
            Lang.Email = strs(3)
            LLang.Add(Lang)
        Next
    End Sub

    Private Structure LangInfo
        Dim Language As String
        Dim Author As String
        Dim WebPage As String
        Dim Email As String
    End Structure

    Private Sub CbBlang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbB.SelectedIndexChanged
        If CbB.SelectedIndex = 0 Then
            Lblang1.Text = "My mother language"
            Lblang3.Text = ""
            Lblang4.Text = ""
        Else
            With LLang(CbB.SelectedIndex - 1)
                Lblang1.Text = .Author
                Lblang3.Text = .WebPage
                Lblang4.Text = .Email
            End With
        End If
    End Sub

    Private Sub Lblang3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lblang3.LinkClicked
        Try
            ' Process.Start hands the text to the shell. An empty or unusable target throws, and
            ' the error is ignored.
            Process.Start(Lblang3.Text)
        Catch
        End Try
    End Sub

    Private Sub Lblang4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lblang4.LinkClicked
        Try
            ' The mailto: prefix lets the shell open the default mail client with the address
            ' filled in.
            Process.Start("mailto:" & Lblang4.Text)
        Catch
        End Try
    End Sub

#End Region

End Class
