''' <summary>
''' The choices collected by the wizard pages; the Install page carries them out and writes each
''' step to Detail, which the Complete page shows.
''' </summary>
Friend NotInheritable Class InstallationInformation

    Public Shared Path As String
    Public Shared CreateStartMenuIcon As Boolean
    Public Shared CreateDesktopIcon As Boolean
    Public Shared InstallForAllUser As Boolean
    Public Shared InstallForCurrentUser As Boolean
    Public Shared SelectedLanguage As String
    Public Shared DeleteSettings As Boolean
    Public Shared EnableContextMenu As Boolean
    Public Shared FilesToNGEN As New List(Of String)
    Public Shared Detail As String = ""

End Class
