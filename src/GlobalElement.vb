''' <summary>
''' Holds shared constants for the program: developer and product identity, registry key paths built
''' by joining those constants, version data, and an index-addressed table of installer messages.
''' </summary>
<CLSCompliant(True)> _
Public Class GlobalElement

#Region "Information"

    Public Const DeveloperName As String = "SampleDev"
    Public Const DeveloperRegistryKey As String = "HKEY_CURRENT_USER\Software\" + DeveloperName
    Public Const DeveloperEmail As String = "developer@mail.example"

    Public Const ProductName As String = "RegToy"
    ''' <summary>
    ''' This evaluates to the same text as RTKey, which is written out literally, so renaming
    ''' DeveloperName or ProductName changes only this one.
    ''' </summary>
    Public Const ProductRegistryKey As String = DeveloperRegistryKey + "\" + ProductName
    Public Const ProductWebsite As String = "http://www.developer.example"

    Public Const DefaultLanguage As String = "English"

    ''' <summary>
    ''' Shared initializers run in declaration order, so this must stay above Strings, which uses
    ''' it.
    ''' </summary>
    Public Shared ReadOnly CrLf As String = Convert.ToChar(13) + Convert.ToChar(10)

#End Region

#Region "String table"
    ' get the size of current installation
    Public Const InstallationSize As String = "4.9"

    Public Const Version As String = "0.6.0.3"
    Public Const DateCreated As String = "2008/2/15"
    Public Const RTKey As String = "HKEY_CURRENT_USER\Software\SampleDev\RegToy"


    ''' <summary>
    ''' Entry 2 has a {0} placeholder for the folder path, to be filled by String.Format.
    ''' </summary>
    Public Shared ReadOnly Strings() As String = { _
    "You must enter a valid full path with drive letter; for example: C:\RegToy", _
    "The drive you selected does not exist or is not accessible. Please select another.", _
    "The folder :" + CrLf + "{0}" + CrLf + "already exists" + CrLf + "Would you like to install to that folder anyway ?" _
    }
#End Region


End Class
