' Reads and edits a Windows shortcut file through the Shell Link COM object. The constructor
' creates that object from its CLSID and keeps it in ISL as an IShellLink. If the file already
' exists, the constructor loads it through IPersistFile. Each property forwards to a matching Get
' or Set call on that one object, and the getters pass a buffer of null characters whose reply
' RemoveNullChar trims. Edits stay in memory until Save writes them to the same path. Dispose
' releases the object, after which the wrapper properties throw because ISL is Nothing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Public Class ShellShortcut

    Implements IDisposable

    ''' <summary>
    ''' Options for GetPath; the Path getter passes SLGP_UNCPRIORITY alone.
    ''' </summary>
    <Flags()> _
    Public Enum SLGP_FLAGS
        SLGP_SHORTPATH = 1
        SLGP_UNCPRIORITY = 2
        SLGP_RAWPATH = 4
    End Enum

    ''' <summary>
    ''' Bit values for the fFlags argument of Resolve; as a Flags enum they combine with Or.
    ''' </summary>
    <Flags()> _
    Public Enum SLR_FLAGS
        SLR_NO_UI = &H1&
        SLR_ANY_MATCH = &H2&
        SLR_UPDATE = &H4&
        SLR_NOUPDATE = &H8&
        SLR_NOSEARCH = &H10&
        SLR_NOTRACK = &H20&
        SLR_NOLINKINFO = &H40&
        SLR_INVOKE_MSI = &H80&
    End Enum

    ''' <summary>
    ''' Must match the native Unicode record field for field, with both names held inline as fixed
    ''' arrays of 260 and 14 characters; reordering or resizing a field shifts every field after it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Structure WIN32_FIND_DATA
        Public dwFileAttributes As Integer
        Public ftCreationTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public ftLastAccessTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public ftLastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public nFileSizeHigh As Integer
        Public nFileSizeLow As Integer
        Public dwReserved0 As Integer
        Public dwReserved1 As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public cFileName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)> _
        Public cAlternateFileName As String
    End Structure

    ''' <summary>
    ''' As an IUnknown-based COM import, each method binds to a native slot by its position, so
    ''' adding, removing or reordering a method sends calls to the wrong native function.
    ''' </summary>
    <ComImport(), Guid("000214F9-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
 Public Interface IShellLink
        Sub GetPath( _
        <Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As String, _
        ByVal cchMaxPath As Integer, _
        ByRef pfd As WIN32_FIND_DATA, _
        ByVal fFlags As SLGP_FLAGS)
        Sub GetIDList(ByRef ppidl As IntPtr)
        Sub SetIDList(ByVal pidl As IntPtr)
        Sub GetDescription( _
        <Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszName As String, _
        ByVal cchMaxName As Integer)
        Sub SetDescription( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal pszName As String)
        Sub GetWorkingDirectory( _
        <Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszDir As String, _
        ByVal cchMaxPath As Integer)
        Sub SetWorkingDirectory( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal pszDir As String)
        Sub GetArguments( _
        <Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszArgs As String, _
        ByVal cchMaxPath As Integer)
        Sub SetArguments( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal pszArgs As String)
        Sub GetHotkey(ByRef pwHotkey As Short)
        Sub SetHotkey(ByVal wHotkey As Short)
        Sub GetShowCmd(ByRef piShowCmd As Integer)
        Sub SetShowCmd(ByVal iShowCmd As Integer)
        Sub GetIconLocation( _
        <Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal pszIconPath As String, _
        ByVal cchIconPath As Integer, _
        ByRef piIcon As Integer)
        Sub SetIconLocation( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal pszIconPath As String, _
        ByVal iIcon As Integer)
        Sub SetRelativePath( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal pszPathRel As String, _
        ByVal dwReserved As Integer)
        Sub Resolve(ByVal hwnd As IntPtr, ByVal fFlags As SLR_FLAGS)
        Sub SetPath(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszFile As String)
    End Interface
    ''' <summary>
    ''' Capacity in characters of the buffers used by the Arguments, Description, Path and
    ''' WorkingDirectory getters; the icon getters use 260 instead.
    ''' </summary>
    Private Const StringSize As Integer = 1024
    Private Const SW_SHOWMAXIMIZED As Integer = 3
    Private Const SW_SHOWMINIMIZED As Integer = 2
    Private Const SW_SHOWMINNOACTIVE As Integer = 7
    Private Const SW_SHOWNORMAL As Integer = 1
    ''' <summary>
    ''' The one COM object every wrapper property talks to; it is set in the constructor and cleared
    ''' in Dispose.
    ''' </summary>
    Private ISL As IShellLink
    Private LinkPath As String

    ''' <summary>
    ''' Cuts a native reply at its first NUL: a 1024-character buffer holding "/a" and 1022 NULs
    ''' returns "/a", a string with no NUL comes back unchanged, and Nothing throws at IndexOf.
    ''' </summary>
    Public Shared Function RemoveNullChar(ByVal Input As String) As String
        Dim NullPos As Integer = Input.IndexOf(Convert.ToChar(0))
        If NullPos < 0 Then
            Return Input
        Else
            Return Input.Remove(NullPos)
        End If
    End Function

    ''' <summary>
    ''' The COM object is created even when the file is absent, so a new shortcut can be built
    ''' through the properties and then written by Save.
    ''' </summary>
    Public Sub New(ByVal LinkPath As String)
        Dim CLSID_ShellLink As New Guid("00021401-0000-0000-C000-000000000046")
        Dim ShellLinkType As Type = Type.GetTypeFromCLSID(CLSID_ShellLink)
        ISL = CType(Activator.CreateInstance(ShellLinkType), IShellLink)
        Me.LinkPath = LinkPath
        If File.Exists(LinkPath) Then
            ' After this load with mode 0, the object reflects the file, and later edits change
            ' only the in-memory object.
            CType(ISL, IPersistFile).Load(LinkPath, 0)
        End If
    End Sub
    Public Property Arguments() As String
        Get
            Dim Args As New String(ControlChars.NullChar, StringSize)
            ISL.GetArguments(Args, StringSize)
            Return RemoveNullChar(Args)
        End Get
        Set(ByVal value As String)
            ISL.SetArguments(value)
        End Set
    End Property

    Public Property Description() As String
        Get
            Dim DescriptionText As New String(ControlChars.NullChar, StringSize)
            ISL.GetDescription(DescriptionText, StringSize)
            Return RemoveNullChar(DescriptionText)
        End Get
        Set(ByVal value As String)
            ISL.SetDescription(value)
        End Set
    End Property

    ''' <summary>
    ''' The native value keeps modifier flags in its high byte and the key in its low byte, while
    ''' Keys keeps modifiers from bit 16 up; a stored &amp;H241 gives &amp;H200 * 256 = &amp;H20000
    ''' (Keys.Control) Or &amp;H41 (Keys.A).
    ''' </summary>
    Public Property Hotkey() As Keys
        Get
            Dim HotkeyValue As Short
            ISL.GetHotkey(HotkeyValue)
            Dim Modifier As Integer = (HotkeyValue And &HFF00) * 256
            Dim key As Integer = (HotkeyValue And &HFF)
            Return CType(Modifier Or key, Keys)
        End Get
        Set(ByVal value As Keys)
            ' Rejects values without Shift, Control or Alt, then reverses the getter: Keys.Control
            ' Or Keys.A is &H20041, its upper part &H20000 / 256 = &H200, and Or the low part &H41
            ' gives &H241.
            If (value And Keys.Modifiers) = 0 Then Throw New ArgumentException("Hotkey must include a modifier key.")
            Dim HotKey As Short = CType((CType(value, Integer) And &HFFFF0000) / 256, Short) Or CType(CType(value, Integer) And &HFFFF, Short)
            ISL.SetHotkey(HotKey)
        End Set
    End Property

    ''' <summary>
    ''' Reads both parts of the icon location but returns only the index; the setter writes the
    ''' current IconPath back with the new index, and IconPath's setter likewise keeps the stored
    ''' index.
    ''' </summary>
    Public Property IconIndex() As Integer
        Get
            Dim Icon As Integer
            Dim IconPath As New String(ControlChars.NullChar, 260)
            ISL.GetIconLocation(IconPath, IconPath.Length, Icon)
            Return Icon
        End Get
        Set(ByVal value As Integer)
            ISL.SetIconLocation(IconPath, value)
        End Set
    End Property

    Public Property IconPath() As String
        Get
            Dim RawPath As New String(ControlChars.NullChar, 260)
            ISL.GetIconLocation(RawPath, RawPath.Length, 0)
            Return RemoveNullChar(RawPath)
        End Get
        Set(ByVal value As String)
            ISL.SetIconLocation(value, IconIndex)
        End Set
    End Property

    Public Property Path() As String
        Get
            Dim WFD As New WIN32_FIND_DATA
            Dim Target As New String(ControlChars.NullChar, StringSize)
            ISL.GetPath(Target, StringSize, WFD, SLGP_FLAGS.SLGP_UNCPRIORITY)
            Return RemoveNullChar(Target)
        End Get
        Set(ByVal value As String)
            ISL.SetPath(value)
        End Set
    End Property

    ''' <summary>
    ''' Returns the same object as ISL, so calls made on it bypass these wrappers; after Dispose it
    ''' returns Nothing.
    ''' </summary>
    Public ReadOnly Property ShellLink() As IShellLink
        Get
            Return ISL
        End Get
    End Property

    ''' <summary>
    ''' Only 7 reads as Minimized and 3 as Maximized; any other stored show command reads as Normal.
    ''' </summary>
    Public Property WindowStyle() As ProcessWindowStyle
        Get
            Dim ShowCmd As Integer
            ISL.GetShowCmd(ShowCmd)
            Select Case ShowCmd
                Case SW_SHOWMINNOACTIVE
                    Return ProcessWindowStyle.Minimized
                Case SW_SHOWMAXIMIZED
                    Return ProcessWindowStyle.Maximized
                Case Else
                    Return ProcessWindowStyle.Normal
            End Select
        End Get
        Set(ByVal value As ProcessWindowStyle)
            Dim ShowCmd As Integer
            ' Normal, Minimized and Maximized each write one fixed number that the getter maps
            ' back; Hidden and any other value throw before SetShowCmd runs.
            Select Case value
                Case ProcessWindowStyle.Normal
                    ShowCmd = SW_SHOWNORMAL
                Case ProcessWindowStyle.Minimized
                    ShowCmd = SW_SHOWMINNOACTIVE
                Case ProcessWindowStyle.Maximized
                    ShowCmd = SW_SHOWMAXIMIZED
                Case Else
                    Throw New ArgumentException("Unsupported ProcessWindowStyle value.")
            End Select
            ISL.SetShowCmd(ShowCmd)
        End Set
    End Property

    Public Property WorkingDirectory() As String
        Get
            Dim PathBuilder As New String(ControlChars.NullChar, StringSize)
            ISL.GetWorkingDirectory(PathBuilder, StringSize)
            Return RemoveNullChar(PathBuilder)
        End Get
        Set(ByVal value As String)
            ISL.SetWorkingDirectory(value)
        End Set
    End Property

    ''' <summary>
    ''' Writes the object's current state to LinkPath, creating or replacing that file.
    ''' </summary>
    Public Sub Save()
        CType(ISL, IPersistFile).Save(LinkPath, True)
    End Sub

    ''' <summary>
    ''' The COM object is released whether or not disposing is True, and disposedValue turns a
    ''' second call into a no-op.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            If Not (ISL Is Nothing) Then
                Marshal.ReleaseComObject(ISL)
                ISL = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
