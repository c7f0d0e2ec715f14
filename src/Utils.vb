' Holds shared product constants and registry key paths, setup messages, and a check of whether
' the current Windows user is in the built-in Administrators role.
Imports System.Security.Principal

<CLSCompliant(True)> Friend NotInheritable Class Utils

    Public Const DeveloperName As String = "SampleDev"
    Public Const DeveloperRegistryKey As String = "HKEY_CURRENT_USER\Software\SampleDev"
    Public Const DeveloperEmail As String = "author@sampledev.example"
    Public Const ProductName As String = "RegToy"
    Public Const ProductRegistryKey As String = "HKEY_CURRENT_USER\Software\SampleDev\RegToy"
    Public Const ProductWebsite As String = "http://sampledev.example/"
    Public Const DefaultLanguage As String = "English"
    ''' <summary>
    ''' Carriage return and line feed, built from character codes 13 and 10; the third message uses
    ''' it.
    ''' </summary>
    Public Shared ReadOnly CrLf As String = Convert.ToChar(13) & Convert.ToChar(10)
    Public Const InstallationSize As String = "6.3"
    Public Const Version As String = "0.7.4.0"
    Public Const DateCreated As String = "2009/1/25"
    Public Const RTKey As String = "HKEY_CURRENT_USER\Software\SampleDev\RegToy"
    ''' <summary>
    ''' The same key as RTKey without its hive prefix.
    ''' </summary>
    Public Const RTSubKey As String = "Software\SampleDev\RegToy"

    ''' <summary>
    ''' Messages chosen by index; the third one's {0} placeholder takes a folder path through
    ''' String.Format.
    ''' </summary>
    Public Shared ReadOnly Strings() As String = _
    {"You must enter a valid full path with drive letter; for example: C:\RegToy", _
    "The drive you selected does not exist or is not accessible. Please select another.", _
    "The folder :" & CrLf & "{0}" & CrLf & "already exists" & CrLf & "Would you like to install to that folder anyway ?"}

    ''' <summary>
    ''' Tests the current process identity for membership in the built-in Administrators role.
    ''' </summary>
    Public Shared Function UserIsAdmin() As Boolean
        Dim Principal As New WindowsPrincipal(WindowsIdentity.GetCurrent())
        Return Principal.IsInRole(WindowsBuiltInRole.Administrator)
    End Function

End Class
