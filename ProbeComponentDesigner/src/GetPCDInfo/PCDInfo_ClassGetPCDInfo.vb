' Describes one installed PCDLRN executable. The constructors choose the executable path, either
' from the COM registration or from the caller. GetAllInfoAboutThisPCDVersion then fills the
' read-only properties in a fixed order from the file version, the shell special folders and the
' current user's registry options. The version decides both the registry subkey name and the data
' folders, so later steps depend on earlier ones. Two public scans list PCDLRN.exe files
' registered on a 64-bit system and filter them by version. Errors are shown in a message box and
' not rethrown.
Option Strict On
Option Explicit On
Imports System.IO
Imports Microsoft.Win32
Imports System.Collections.Generic
Imports System.Windows.Forms


Namespace GetPCDInfo
Partial Public Class PCDInfo
    ''' <summary>
    ''' Finds the executable through its COM registration. If the registry lookup returns Nothing,
    ''' the version read in GetAllInfoAboutThisPCDVersion fails and most properties stay unset.
    ''' </summary>
    Public Sub New()
        Try
            Trace.WriteLine("New Entry - PCDInfo")
            _PCDExecutable = GetPCDExecutableFromRegistry()
            Trace.WriteLine("Me.PCDExecutabe - " & Me.PCDExecutable)

            Call GetAllInfoAboutThisPCDVersion()

            Trace.WriteLine("New Exit")
            Trace.Flush()
        Catch ex As Exception
            ' The exception is only shown, so the caller still gets a constructed object, possibly
            ' with empty properties.
            GenericExeptionMessage(ex, "Sub New()")
        End Try
    End Sub

    ''' <summary>
    ''' Skips the registry lookup and describes whatever executable path the caller passes, for
    ''' example one returned by AllInstalledValidPCDVersions.
    ''' </summary>
    Public Sub New(ByVal sExecutable As String)
        Try
            _PCDExecutable = sExecutable

            Call GetAllInfoAboutThisPCDVersion()

            Trace.WriteLine("New Exit sExecutable:" & sExecutable)
        Catch ex As Exception
            GenericExeptionMessage(ex, "Sub New(ByVal LocForm As Form, ByVal sExecutable As String)")
        End Try
    End Sub

    ''' <summary>
    ''' Version label such as "2011 MR1", used as the subkey under HKCU\Software\WAI\PC-DMIS when
    ''' the search options are read.
    ''' </summary>
    Private _PCDRegistrySubkey As String

    Public ReadOnly Property PCDRegistrySubkey As String
        Get
            Return _PCDRegistrySubkey
        End Get
    End Property

    Private _PCDSetupFilesFolder As String

    Public ReadOnly Property PCDSetupFilesFolder As String
        Get
            Return _PCDSetupFilesFolder
        End Get
    End Property

    Private _PCDUserFilesFolder As String

    Public ReadOnly Property PCDUserFilesFolder As String
        Get
            Return _PCDUserFilesFolder
        End Get
    End Property

    Private _PCDDocumentFilesFolder As String

    Public ReadOnly Property PCDDocumentFilesFolder As String
        Get
            Return _PCDDocumentFilesFolder
        End Get
    End Property


    ''' <summary>
    ''' Remains Nothing when the executable file does not exist.
    ''' </summary>
    Private _PCDInstallFolder As String

    Public ReadOnly Property PCDInstallFolder As String
        Get
            Return _PCDInstallFolder
        End Get
    End Property

    Private _PCDExecutable As String

    Public ReadOnly Property PCDExecutable As String
        Get
            Return _PCDExecutable
        End Get
    End Property

    ''' <summary>
    ''' Compact version label without spaces, such as "2011MR2_Build150", unlike the spaced registry
    ''' subkey.
    ''' </summary>
    Private _PCDVersionString As String
    Public ReadOnly Property PCDVersionString As String
        Get
            Return _PCDVersionString
        End Get
    End Property

    Private _PCDDisplayName As String
    Public ReadOnly Property PCDDisplayName As String
        Get
            Return _PCDDisplayName
        End Get
    End Property

    Private _PCDFileVersionInfo As System.Diagnostics.FileVersionInfo

    Public ReadOnly Property PCDFileVersionInfo As System.Diagnostics.FileVersionInfo
        Get
            Return _PCDFileVersionInfo
        End Get
    End Property

    Private _PCDRunsOn64BitOS As Boolean

    Public ReadOnly Property PCDRunsOn64BitOS As Boolean
        Get
            Return _PCDRunsOn64BitOS
        End Get
    End Property

    ''' <summary>
    ''' Nothing if the SearchOrder value could not be parsed.
    ''' </summary>
    Private _PCDSearchOptions As SearchOptions
    Public ReadOnly Property PCDSearchOptions As SearchOptions
        Get
            Return _PCDSearchOptions
        End Get
    End Property

    ''' <summary>
    ''' The order of steps matters. The file version must be read before the subkey, version string
    ''' and folder names that are derived from it. The three special folders must be resolved before
    ''' GetTheFolderName combines them. The subkey must be set before GetSearchOptions builds its
    ''' registry path. Any exception skips every remaining step.
    ''' </summary>
    Private Sub GetAllInfoAboutThisPCDVersion()
        Try
            Trace.WriteLine("GetAllInfoAboutThisPCDVersion Entry - PCDInfo")
            ' GetVersionInfo throws when the path is Nothing or the file is missing, which leaves
            ' every later property unset.
            _PCDFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Me.PCDExecutable)
            Trace.WriteLine("FileVersionInfo.GetVersionInfo(Me.PCDExecutabe) - " & Me.PCDExecutable)
            _PCDRegistrySubkey = GetTheRegistryString()
            Trace.WriteLine("Me.PCDRegistrySubkey - " & Me.PCDRegistrySubkey)

            _PCDVersionString = GetThePCDVersionString()
            Trace.WriteLine("Me.PCDVersionString - " & Me.PCDVersionString)

            ' These private fields are later reused by GetTheFolderNameWithTheCustomizeFiles and
            ' GetTheFileVersion.
            Me.Folder_COMMON_APPDATA = Me.GetSpecialFolderLocation(CSIDL_COMMON_APPDATA)
            Trace.WriteLine("Me.Folder_COMMON_APPDATA - " & Me.Folder_COMMON_APPDATA)

            Me.Folder_LOCAL_APPDATA = Me.GetSpecialFolderLocation(CSIDL_LOCAL_APPDATA)
            Trace.WriteLine("Me.Folder_LOCAL_APPDATA - " & Me.Folder_LOCAL_APPDATA)

            Me.Folder_COMMON_DOCUMENTS = Me.GetSpecialFolderLocation(CSIDL_COMMON_DOCUMENTS)
            Trace.WriteLine("Me.Folder_COMMON_DOCUMENTS - " & Me.Folder_COMMON_DOCUMENTS)

            _PCDSetupFilesFolder = GetTheFolderName(Me.Folder_COMMON_APPDATA, Me.PCDExecutable, EnumFolder.SETUPFILESFOLDER)
            Trace.WriteLine("Me.PCDSetupFilesFolder - " & Me.PCDSetupFilesFolder)

            _PCDUserFilesFolder = GetTheFolderName(Me.Folder_LOCAL_APPDATA, Me.PCDExecutable, EnumFolder.CUSTOMIZEFOLDER)
            Trace.WriteLine("Me.PCDUserFilesFolder - " & Me.PCDUserFilesFolder)

            _PCDDocumentFilesFolder = GetTheFolderName(Me.Folder_COMMON_DOCUMENTS, Me.PCDExecutable, EnumFolder.DEFAULTFOLDERPROBESALIGNMENTPP)
            Trace.WriteLine("Me.PCDDocumentFilesFolder - " & Me.PCDDocumentFilesFolder)

            ' Left with length minus 11 drops the last 11 characters, the length of "\PCDLRN.exe".
            ' Example: "C:\Apps\PCDLRN.exe" with subkey "2011 MR1" gives "2011 MR1 (C:\Apps)". A
            ' path shorter than 11 characters makes Left throw.
            _PCDDisplayName = _PCDRegistrySubkey & " (" & Left(PCDExecutable, Len(PCDExecutable) - 11) & ")"
            Trace.WriteLine("Me.PCDDisplayName - " & Me.PCDDisplayName)

            Dim pcdExeFileInfo As FileInfo = New FileInfo(Me.PCDExecutable)
            If Not pcdExeFileInfo Is Nothing Then
                If pcdExeFileInfo.Exists Then
                    _PCDInstallFolder = pcdExeFileInfo.DirectoryName
                End If
            End If

            ' The flag describes the operating system, not the bitness of the executable.
            _PCDRunsOn64BitOS = Is64BitOS()
            Trace.WriteLine("Me.PCDRunsOn64BitOS: " & Me.PCDRunsOn64BitOS)

            _PCDSearchOptions = GetSearchOptions()

            Trace.WriteLine("GetAllInfoAboutThisPCDVersion Exit")
        Catch ex As Exception
            GenericExeptionMessage(ex, "GetAllInfoAboutThisPCDVersion")
        Finally
            Trace.Flush()
        End Try
    End Sub


    ''' <summary>
    ''' Follows the COM registration: the default value of PCDLRN.Application\CLSID gives a class
    ''' GUID. The LocalServer32 default value under that GUID is the server command line. Returns
    ''' Nothing when the ProgID key or the LocalServer32 key is absent.
    ''' </summary>
    Private Function GetPCDExecutableFromRegistry() As String
        Dim sExecutable As String = Nothing

        Try
            Trace.WriteLine("Function GetPCDExecutableFromRegistry() ---------------------------------------------------------")
            Dim RK As RegistryKey
            ' This key is opened in the process's default registry view, while the CLSID lookup
            ' below uses the 64-bit view explicitly.
            RK = My.Computer.Registry.ClassesRoot.OpenSubKey("PCDLRN.Application\CLSID\")

            If Not RK Is Nothing Then
                ' GetValue("") reads the key's default (unnamed) value.
                Dim sGUID As String = RK.GetValue("").ToString

                Trace.WriteLine("sGUID - " & sGUID)
                Dim sRegistrySubKey As String = "CLSID\" & sGUID & "\LocalServer32"

                Trace.WriteLine("sRegistrySubKey - " & sRegistrySubKey)
                ' The explicit 64-bit view finds the registration of a 64-bit server even when
                ' this process runs as 32-bit.
                Dim regKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.ClassesRoot, RegistryView.Registry64)
                Dim obj As RegistryKey = regKey.OpenSubKey(sRegistrySubKey)
                If Not obj Is Nothing Then
                    sExecutable = obj.GetValue("").ToString
                    ' Normalises a quoted command line. For example, "C:\\Apps\\PCDLRN.exe" in
                    ' quotes becomes C:\Apps\PCDLRN.exe, so the result can be compared with file
                    ' paths.
                    sExecutable = sExecutable.Replace("""", "")
                    sExecutable = sExecutable.Replace("\\", "\")
                    obj.Close()
                End If
                regKey.Close()
                RK.Close()
                Trace.WriteLine("GetPCDExecutableFromRegistry - " & sExecutable)
            End If

        Catch ex As Exception
            GenericExeptionMessage(ex, "GetPCDExecutableFromRegistry")
        Finally
            Trace.Flush()
        End Try
        Return sExecutable
    End Function

    ''' <summary>
    ''' Builds the label from the file version parts. It is empty when the major part is 0.
    ''' Otherwise it is the major number plus an MR suffix from the minor part, plus "_Build" and
    ''' the private part when that part is non-zero. Example: 2011.2.0.150 gives "2011MR2_Build150".
    ''' Major versions 1 to 2009 get no MR suffix.
    ''' </summary>
    Private Function GetThePCDVersionString() As String
        Dim sVersion As String = String.Empty
        Try
            ' Guards direct calls made before GetAllInfoAboutThisPCDVersion has stored the version
            ' info.
            If Me.PCDFileVersionInfo Is Nothing Then
                _PCDFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Me.PCDExecutable)
            End If
            If Not Me.PCDFileVersionInfo.FileMajorPart = 0 Then
                Dim iVersion As Integer = Me.PCDFileVersionInfo.FileMajorPart
                sVersion = iVersion.ToString

                If Me.PCDFileVersionInfo.FileMajorPart = 2010 Then
                    ' For 2010, each block of three minor numbers maps to one MR level. For
                    ' example, minor 7 gives "2010MR2", and minors 0 to 2 add nothing.
                    Select Case Me.PCDFileVersionInfo.FileMinorPart
                        Case 0 To 2
                        Case 3, 4, 5
                            sVersion &= "MR1"
                        Case 6, 7, 8
                            sVersion &= "MR2"
                        Case 9, 10, 11
                            sVersion &= "MR3"
                    End Select
                ElseIf Me.PCDFileVersionInfo.FileMajorPart >= 2011 Then
                    ' From 2011 on, the minor number is the MR level itself. Minors above 3 add no
                    ' suffix.
                    Select Case Me.PCDFileVersionInfo.FileMinorPart
                        Case 0
                        Case 1
                            sVersion &= "MR1"
                        Case 2
                            sVersion &= "MR2"
                        Case 3
                            sVersion &= "MR3"
                    End Select
                End If
                If Not Me.PCDFileVersionInfo.FilePrivatePart = 0 Then
                    sVersion = sVersion & "_" & "Build" & PCDFileVersionInfo.FilePrivatePart
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "GetThePCDVersionString")

        End Try
        Return sVersion
    End Function

    ''' <summary>
    ''' Produces the spaced label used as a registry subkey. For 2010, only minors 9 to 11 give
    ''' "2010 MR3"; the other 2010 minors and all majors below 2010 give an empty string. From 2011
    ''' on, it gives the major number, plus " MR1" to " MR3" for minors 1 to 3. Unlike
    ''' GetThePCDVersionString, this method has no exception handler.
    ''' </summary>
    Private Function GetTheRegistryString() As String
        Dim sVersion As String = String.Empty
        If Me.PCDFileVersionInfo Is Nothing Then
            _PCDFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Me.PCDExecutable)
        End If
        If Not Me.PCDFileVersionInfo.FileMajorPart = 0 Then
            Dim iVersion As Integer = Me.PCDFileVersionInfo.FileMajorPart
            If iVersion = 2010 Then
                Select Case Me.PCDFileVersionInfo.FileMinorPart
                    Case 9, 10, 11
                        sVersion = Me.PCDFileVersionInfo.FileMajorPart.ToString
                        sVersion = sVersion & " MR3"
                End Select
            ElseIf iVersion >= 2011 Then
                sVersion = Me.PCDFileVersionInfo.FileMajorPart.ToString
                Select Case Me.PCDFileVersionInfo.FileMinorPart
                    Case 0
                    Case 1
                        sVersion = sVersion & " MR1"
                    Case 2
                        sVersion = sVersion & " MR2"
                    Case 3
                        sVersion = sVersion & " MR3"
                End Select
            Else

            End If

        End If
        Return sVersion
    End Function

    ''' <summary>
    ''' Delegates the CSIDL lookup to clsSpecialFolder and returns an empty string if that throws,
    ''' so a failed lookup gives a relative-looking folder later in GetTheFolderName.
    ''' </summary>
    Private Function GetSpecialFolderLocation(ByRef CSIDL As Integer) As String

        Dim LocalSpecialFolder As String = String.Empty
        Try
            Dim locSpecialFolder As New clsSpecialFolder

            LocalSpecialFolder = locSpecialFolder.GetSpecialFolderLocation(CSIDL)
            Trace.WriteLine("GetSpecialFolderLocation - CSIDL: " & CSIDL & " GetSpecialFolderLocation=" & LocalSpecialFolder)

        Catch ex As Exception
            GenericExeptionMessage(ex, "GetSpecialFolderLocation")
        End Try
        Return LocalSpecialFolder
    End Function

    ''' <summary>
    ''' Version 2010 MR2 and later keep their data under sDefaultDataPath\WAI\PC-DMIS\&lt;label&gt;.
    ''' For example, "C:\ProgramData" with version 2011.1 gives "C:\ProgramData\WAI\PC-DMIS\2011
    ''' MR1". Older versions use the executable's own folder instead. The version always comes from
    ''' this instance's PCDFileVersionInfo, and FolderType matters only in the older branch.
    ''' </summary>
    Private Function GetTheFolderName(ByVal sDefaultDataPath As String, ByVal sPCDExecutable As String, ByVal FolderType As EnumFolder) As String

        Dim sFolderName As String = String.Empty

        If Me.PCDFileVersionInfo Is Nothing Then
            _PCDFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Me.PCDExecutable)
        End If

        Dim sVersion As String = String.Empty

        ' A 2010 minor above 11 leaves sVersion empty, so the path ends in "\WAI\PC-DMIS\".
        If Me.PCDFileVersionInfo.FileMajorPart = 2010 And Me.PCDFileVersionInfo.FileMinorPart >= 6 Then '2010 MR2

            Select Case Me.PCDFileVersionInfo.FileMinorPart
                Case 6, 7, 8
                    sVersion = CStr(Me.PCDFileVersionInfo.FileMajorPart) & " MR2"
                Case 9, 10, 11
                    sVersion = CStr(Me.PCDFileVersionInfo.FileMajorPart) & " MR3"
            End Select

            sFolderName = sDefaultDataPath & "\WAI\PC-DMIS\" & sVersion
        ElseIf Me.PCDFileVersionInfo.FileMajorPart >= 2011 Then
            Select Case Me.PCDFileVersionInfo.FileMinorPart
                Case 0
                    sVersion = Me.PCDFileVersionInfo.FileMajorPart.ToString
                Case 1
                    sVersion = Me.PCDFileVersionInfo.FileMajorPart.ToString & " MR1"
                Case 2
                    sVersion = Me.PCDFileVersionInfo.FileMajorPart.ToString & " MR2"
                Case 3
                    sVersion = Me.PCDFileVersionInfo.FileMajorPart.ToString & " MR3"
            End Select

            sFolderName = sDefaultDataPath & "\WAI\PC-DMIS\" & sVersion
        Else
            ' Covers majors below 2010 and 2010 minors 0 to 5.
            Dim pcdExeFileInfo As FileInfo = New FileInfo(sPCDExecutable)

            If Not pcdExeFileInfo Is Nothing Then
                Select Case FolderType
                    ' Customize files for older versions sit in a subfolder named after the
                    ' current Windows user, for example "C:\Apps\jdoe" when the user name is jdoe.
                    Case EnumFolder.CUSTOMIZEFOLDER
                        Dim strCurrentUser As String
                        strCurrentUser = Environment.UserName
                        sFolderName = pcdExeFileInfo.DirectoryName & "\" & strCurrentUser
                    Case EnumFolder.SETUPFILESFOLDER, EnumFolder.DEFAULTFOLDERPROBESALIGNMENTPP
                        sFolderName = pcdExeFileInfo.DirectoryName
                End Select
            End If
        End If
        Return sFolderName
    End Function

    ''' <summary>
    ''' Reads the SearchOrder number for this version from the current user's Option key and turns
    ''' its binary digits into the nine SearchOptions flags. Returns Nothing if any step throws.
    ''' </summary>
    Private Function GetSearchOptions() As SearchOptions

        Dim LocSearchOptions As SearchOptions = Nothing

        Try
            Trace.WriteLine("GetSearchOptions Entry")
            Dim sSearchOptionsBinaryString As String
            Dim sReadFrom As String = Nothing

            sReadFrom = "HKEY_CURRENT_USER\Software\WAI\PC-DMIS\" & Me.PCDRegistrySubkey & "\Option"

            ' Collapses the double backslash left by an empty subkey. For example,
            ' "...\PC-DMIS\\Option" becomes "...\PC-DMIS\Option", so versions without a label read
            ' the unversioned key.
            sReadFrom = sReadFrom.Replace("\\", "\")

            ' Registry.GetValue returns Nothing when the key or the value does not exist. CStr
            ' also turns a numeric registry value into its decimal text.
            Dim sSearchOption As String = CStr(My.Computer.Registry.GetValue(sReadFrom, "SearchOrder", Nothing))
            If sSearchOption Is Nothing Then
                sSearchOption = "146"
            End If

            Trace.WriteLine("sReadFrom: " & sReadFrom)
            Trace.WriteLine("sSearchOption: " & sSearchOption)

            ' CLng throws for text that is not numeric, which sends control to the catch and makes
            ' the result Nothing.
            sSearchOptionsBinaryString = TypeConversion.Dec2Bin(CLng(sSearchOption))

            Dim strInput As String
            strInput = sSearchOptionsBinaryString

            Dim InputChars() As Char
            Dim S() As Char = Nothing
            Dim i As Integer
            Dim z As Integer

            InputChars = strInput.ToCharArray()

            z = 0
            ' Builds S as the converted string reversed, one character at a time, so that S(0)
            ' holds the last character. For example, "1010" becomes {"0","1","0","1"}.
            For i = InputChars.Length - 1 To 0 Step -1
                z = z + 1
                Array.Resize(S, z)
                S(S.Length - 1) = InputChars(i)
            Next i

            Dim NewSearchOptions As New SearchOptions

            ' Positions 0 to 6 are read unconditionally, so a converted string shorter than seven
            ' characters throws IndexOutOfRangeException here and the method returns Nothing.
            If S(0) = "1" Then
                NewSearchOptions.RecallAlignment_SearchesInCurrentDirectory = True
            End If

            If S(1) = "1" Then
                NewSearchOptions.RecallAlignment_SearchesInUserDirectory = True
            End If

            If S(2) = "1" Then
                NewSearchOptions.RecallAlignment_SearchesInCurrentDirectoryFirst = True
            End If

            If S(3) = "1" Then
                NewSearchOptions.LoadProbe_SearchesInCurrentDirectory = True
            End If

            If S(4) = "1" Then
                NewSearchOptions.LoadProbe_SearchesInUserDirectory = True
            End If

            If S(5) = "1" Then
                NewSearchOptions.LoadProbe_SearchesInCurrentDirectoryFirst = True
            End If

            If S(6) = "1" Then
                NewSearchOptions.Subroutine_SearchesInCurrentDirectory = True
            End If

            ' Positions 7 and 8 are optional, and their flags keep their default values when the
            ' string is shorter.
            If S.Length > 7 Then
                If S(7) = "1" Then
                    NewSearchOptions.Subroutine_SearchesInUserDirectory = True
                End If
            End If

            If S.Length > 8 Then
                If S(8) = "1" Then
                    NewSearchOptions.Subroutine_SearchesInCurrentDirectoryFirst = True
                End If
            End If

            With NewSearchOptions
                Trace.WriteLine("RecallAlignment_SearchesInCurrentDirectory: " & .RecallAlignment_SearchesInCurrentDirectory)
                Trace.WriteLine("RecallAlignment_SearchesInUserDirectory: " & .RecallAlignment_SearchesInUserDirectory)
                Trace.WriteLine("RecallAlignment_SearchesInCurrentDirectoryFirst: " & .RecallAlignment_SearchesInCurrentDirectoryFirst)

                Trace.WriteLine("LoadProbe_SearchesInCurrentDirectory: " & .LoadProbe_SearchesInCurrentDirectory)
                Trace.WriteLine("LoadProbe_SearchesInUserDirectory: " & .LoadProbe_SearchesInUserDirectory)
                Trace.WriteLine("LoadProbe_SearchesInCurrentDirectoryFirst: " & .LoadProbe_SearchesInCurrentDirectoryFirst)

                Trace.WriteLine("Subroutine_SearchesInCurrentDirectory: " & .Subroutine_SearchesInCurrentDirectory)
                Trace.WriteLine("Subroutine_SearchesInUserDirectory: " & .Subroutine_SearchesInUserDirectory)
                Trace.WriteLine("Subroutine_SearchesInCurrentDirectoryFirst: " & .Subroutine_SearchesInCurrentDirectoryFirst)
            End With

            Trace.WriteLine("GetSearchOptions Exit")
            ' The options are published only after every flag has been read, so callers never
            ' receive a partly filled object.
            LocSearchOptions = NewSearchOptions
        Catch ex As Exception
            GenericExeptionMessage(ex, "GetSearchOptions")
        End Try

        Return LocSearchOptions
    End Function

    ''' <summary>
    ''' Returns an empty string for any part program passed in.
    ''' </summary>
    Public Function GetTheAlignmentFolderName(ByVal PP As PCDLRN.PartProgram) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Searches the uninstall entries whose subkey names start with "PC-DMIS " for the one whose
    ''' DisplayIcon path equals PCDExecutable, and returns its DisplayName. Returns Nothing when
    ''' none matches.
    ''' </summary>
    Private Function GetPCDDisplayNameFromRegistry() As String
        Dim sDisplayName As String = Nothing

        Try
            Trace.WriteLine("Function GetPCDDisplayNameFromRegistry() ---------------------------------------------------------")
            Dim RegeditKey As RegistryKey
            Dim sRegistrySubKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"

            ' On a 64-bit OS, this reads the Wow6432Node uninstall list instead of the native one.
            If Is64BitOS() Then
                sRegistrySubKey = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"
            End If

            RegeditKey = My.Computer.Registry.LocalMachine.OpenSubKey(sRegistrySubKey, False)

            Dim Uninst() As String = RegeditKey.GetSubKeyNames
            Dim strinst As String

            For Each strinst In Uninst
                If strinst.StartsWith("PC-DMIS ") Then
                    Dim UninstProg As RegistryKey
                    UninstProg = My.Computer.Registry.LocalMachine.OpenSubKey(sRegistrySubKey & "\" & strinst, False)
                    Dim ValNames() As String = UninstProg.GetValueNames
                    Dim ValName As String

                    For Each ValName In ValNames
                        If ValName = "DisplayIcon" Then
                            Dim sexcutable As String = UninstProg.GetValue("DisplayIcon").ToString
                            sexcutable = sexcutable.Replace("""", "")
                            sexcutable = sexcutable.Replace("\\", "\")

                            ' The comparison is exact and case-sensitive. If several entries
                            ' match, the last one enumerated wins.
                            If sexcutable = PCDExecutable Then
                                sDisplayName = UninstProg.GetValue("DisplayName").ToString
                            End If
                        End If
                    Next
                    UninstProg.Close()
                End If

            Next
            RegeditKey.Close()

        Catch ex As Exception
            GenericExeptionMessage(ex, "GetPCDDisplayNameFromRegistry")
        Finally
            Trace.Flush()
        End Try
        Return sDisplayName
    End Function

    ''' <summary>
    ''' Lists existing PCDLRN.exe paths from two registry sources, the 64-bit installer Components
    ''' key and the Wow6432Node uninstall list. The list stays empty on a 32-bit OS because both
    ''' passes are inside the Is64BitOS branch. The same path can appear twice when both sources
    ''' register it. The optional bar and label show progress and are reset when the method
    ''' finishes.
    ''' </summary>
    Public Function AllInstalledValidPCDVersions(Optional ByVal PGB As System.Windows.Forms.ProgressBar = Nothing, Optional ByVal Lbl As ToolStripStatusLabel = Nothing) As List(Of String)

        ' The result list is a field that is reused on each call, so a list returned earlier is
        ' cleared and refilled by this call.
        Me._AllInstalledValidPCDVersions.Clear()

        Try
            Dim sRegistrySubKey As String = ""
            If Is64BitOS() Then
                sRegistrySubKey = "SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components"
                Dim BaseKey As RegistryKey
                BaseKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Dim RegeditKey As RegistryKey = BaseKey.OpenSubKey(sRegistrySubKey, False)
                Dim Uninst() As String = RegeditKey.GetSubKeyNames

                If Not PGB Is Nothing Then
                    With PGB
                        .Style = ProgressBarStyle.Continuous
                        ' With Maximum at count minus 1 and one step per subkey taken before it is
                        ' processed, the bar reaches its end on the final subkey.
                        .Maximum = Uninst.Length - 1
                        .Minimum = 0
                        .Visible = True
                        .Step = 1
                        .Value = 0
                        .Parent.Refresh()
                    End With
                End If

                For i = 0 To Uninst.Length - 1
                    If Not Lbl Is Nothing Then
                        Lbl.Text = "Browsing Registry for PC-DMIS versions..."
                    End If

                    If Not PGB Is Nothing Then
                        PGB.PerformStep()
                        PGB.Parent.Refresh()
                    End If

                    Dim strinst As String = Uninst(i)
                    Dim sNewRegisrySubKey As String = sRegistrySubKey & "\" & strinst
                    Dim UninstProg As RegistryKey
                    UninstProg = BaseKey.OpenSubKey(sNewRegisrySubKey, False)
                    Dim ValNames() As String = UninstProg.GetValueNames

                    For Each ValName In ValNames

                        ' Every value under each component key is converted to text and checked,
                        ' not only named values.
                        Dim sDislayInfo As String = UninstProg.GetValue(ValName).ToString

                        If sDislayInfo.Contains("PC-DMIS") Then
                            Dim sExecutable As String = UninstProg.GetValue(ValName).ToString
                            sExecutable = sExecutable.Replace("""", "")
                            sExecutable = sExecutable.Replace("\\", "\")

                            ' This test is case-sensitive "PCDLRN.exe", whereas the uninstall pass
                            ' below looks for lowercase "pcdlrn.exe".
                            If sExecutable.Contains("PCDLRN.exe") Then
                                Dim pcdExeFileInfo As FileInfo = New FileInfo(sExecutable)
                                If Not pcdExeFileInfo Is Nothing Then
                                    If pcdExeFileInfo.Exists Then
                                        ' Only files that exist on disk are added, stored as their
                                        ' full normalised path.
                                        _AllInstalledValidPCDVersions.Add(pcdExeFileInfo.FullName)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    UninstProg.Close()
                Next
                RegeditKey.Close()
                BaseKey.Close()

                ' The second pass reuses the progress bar from zero for the uninstall subkeys.
                sRegistrySubKey = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"
                Dim RegeditKey2 As RegistryKey
                RegeditKey2 = My.Computer.Registry.LocalMachine.OpenSubKey(sRegistrySubKey, False)
                Dim Uninst2() As String = RegeditKey2.GetSubKeyNames

                If Not PGB Is Nothing Then
                    With PGB
                        .Style = ProgressBarStyle.Continuous
                        .Maximum = Uninst2.Length - 1
                        .Minimum = 0
                        .Visible = True
                        .Step = 1
                        .Value = 0
                        .Parent.Refresh()
                    End With
                End If

                For i = 0 To Uninst2.Length - 1
                    If Not Lbl Is Nothing Then
                        Lbl.Text = "Browsing Registry for PC-DMIS versions..."
                    End If

                    If Not PGB Is Nothing Then
                        PGB.PerformStep()
                        PGB.Parent.Refresh()
                    End If

                    Dim strinst As String = Uninst2(i)
                    If strinst.StartsWith("PC-DMIS ") Then
                        Dim UninstProg As RegistryKey
                        UninstProg = My.Computer.Registry.LocalMachine.OpenSubKey(sRegistrySubKey & "\" & strinst, False)
                        Dim ValNames() As String = UninstProg.GetValueNames

                        For Each ValName In ValNames
                            If ValName = "DisplayIcon" Then
                                Dim sexcutable As String = UninstProg.GetValue("DisplayIcon").ToString
                                sexcutable = sexcutable.Replace("""", "")
                                sexcutable = sexcutable.Replace("\\", "\")
                                If sexcutable.Contains("pcdlrn.exe") Then
                                    Dim pcdExeFileInfo As FileInfo = New FileInfo(sexcutable)
                                    If Not pcdExeFileInfo Is Nothing Then
                                        If pcdExeFileInfo.Exists Then
                                            _AllInstalledValidPCDVersions.Add(pcdExeFileInfo.FullName)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        UninstProg.Close()
                    End If
                Next
                RegeditKey2.Close()
            End If
        Catch ex As Exception
            ' After an error, the entries added so far are still returned.
            System.Windows.Forms.MessageBox.Show(ex.Message, "Public Class PCDInfo - AllInstalledValidPCDVersions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The Finally block runs on success and on error, hiding the bar and clearing the
            ' label.
            If Not Lbl Is Nothing Then
                Lbl.Text = ""
            End If

            If Not PGB Is Nothing Then
                PGB.Visible = False
                PGB.Parent.Refresh()
            End If
        End Try
        ' Returns the field itself, not a copy.
        Return _AllInstalledValidPCDVersions
    End Function

    ''' <summary>
    ''' Backing lists for the two scan methods, created once per instance and cleared at the start
    ''' of each scan.
    ''' </summary>
    Dim _AllInstalledValidPCDVersionsWithTKSupport As New Collections.Generic.List(Of String)
    Dim _AllInstalledValidPCDVersions As New Collections.Generic.List(Of String)

    ''' <summary>
    ''' Keeps the executables whose file version is 2010.3 or later, which GetThePCDVersionString
    ''' labels 2010MR1 or later. For example, 2010.2 is dropped and 2010.3 or any 2011 version is
    ''' kept. The input list is only read. An exception stops the loop and returns the entries found
    ''' so far.
    ''' </summary>
    Public Function AllInstalledValidPCDVersionsWithTKSupport(ByVal sValidPCDInstallFolders As Collections.Generic.List(Of String), Optional ByVal PGB As System.Windows.Forms.ProgressBar = Nothing, Optional ByVal Lbl As ToolStripStatusLabel = Nothing) As List(Of String)
        Me._AllInstalledValidPCDVersionsWithTKSupport.Clear()
        
        Try
            If Not PGB Is Nothing Then
                With PGB
                    ' Here the bar runs from 1 to Count with one step per executable, unlike the
                    ' 0-based range used in AllInstalledValidPCDVersions.
                    .Maximum = sValidPCDInstallFolders.Count
                    .Minimum = 1
                    .Value = 1
                    .Step = 1
                    .Visible = True
                    .Parent.Refresh()
                End With
            End If

            For Each sExecutable As String In sValidPCDInstallFolders

                If Not Lbl Is Nothing Then
                    Lbl.Text = "Analyzing " & sExecutable
                End If

                If Not PGB Is Nothing Then
                    PGB.PerformStep()
                    PGB.Parent.Refresh()
                End If

                Dim pcdFileVersionInfo As System.Diagnostics.FileVersionInfo

                ' Each entry is treated as an executable path, and a missing file throws and ends
                ' the scan.
                pcdFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(sExecutable)

                If Not Lbl Is Nothing Then
                    Lbl.Text = "Analyzing " & sExecutable & ", " & pcdFileVersionInfo.FileMajorPart & ", " & pcdFileVersionInfo.FileMinorPart
                End If

                Select Case pcdFileVersionInfo.FileMajorPart
                    Case Is >= 2011
                        _AllInstalledValidPCDVersionsWithTKSupport.Add(sExecutable)
                    Case 2010
                        If pcdFileVersionInfo.FileMinorPart >= 3 Then
                            _AllInstalledValidPCDVersionsWithTKSupport.Add(sExecutable)
                        End If
                End Select
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Public Class PCDInfo - AllInstalledValidPCDVersionsWithTKSupport", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If Not Lbl Is Nothing Then
                Lbl.Text = ""
            End If

            If Not PGB Is Nothing Then
                PGB.Visible = False
                PGB.Parent.Refresh()
            End If
        End Try
        Return _AllInstalledValidPCDVersionsWithTKSupport
    End Function

    ''' <summary>
    ''' Returns the customize-file folder of this instance's PCDExecutable, built from
    ''' Folder_LOCAL_APPDATA as filled during construction.
    ''' </summary>
    Public Function GetTheFolderNameWithTheCustomizeFiles(ByVal sExecutable As String) As String
        Dim sFolderName As String = Nothing

        Try

            sFolderName = GetTheFolderName(Me.Folder_LOCAL_APPDATA, Me.PCDExecutable, EnumFolder.CUSTOMIZEFOLDER)

        Catch ex As Exception
            GenericExeptionMessage(ex, "GetTheFolderNameWithTheCustomizeFiles")
        End Try
        Return sFolderName
    End Function

    ''' <summary>
    ''' Returns the same customize-file folder path as GetTheFolderNameWithTheCustomizeFiles, not a
    ''' version string.
    ''' </summary>
    Public Function GetTheFileVersion(ByVal sExecutable As String) As String
        Dim sFolderName As String = Nothing

        Try

            sFolderName = GetTheFolderName(Me.Folder_LOCAL_APPDATA, Me.PCDExecutable, EnumFolder.CUSTOMIZEFOLDER)

        Catch ex As Exception
            GenericExeptionMessage(ex, "GetTheFileVersion")
        End Try
        Return sFolderName
    End Function

    ''' <summary>
    ''' Every handler in this class reports through this method and then carries on. If showing the
    ''' first message box throws, a second box reports that failure instead.
    ''' </summary>
    Private Sub GenericExeptionMessage(ByVal locEx As Exception, ByVal sSubOrFunctionName As String)
        Try
            System.Windows.Forms.MessageBox.Show(locEx.Message & vbCrLf & vbCrLf & sSubOrFunctionName,
                            My.Application.Info.ProductName,
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Exclamation)
        Catch exx As Exception
            System.Windows.Forms.MessageBox.Show(exx.Message & vbCrLf & vbCrLf & "GenericExeptionMessage",
                            My.Application.Info.ProductName,
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so it can be used without an instance. On an exception, it shows the message and
    ''' answers True.
    ''' </summary>
    Public Shared Function Is64BitOS() As Boolean
        Try
            Trace.WriteLine("Is64BitOS Entry")
            Trace.Flush()

            If Environment.Is64BitOperatingSystem = True Then
                Return True
            End If
            Return False
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Is64BitOS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End Try
    End Function
End Class
End Namespace
