Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports Microsoft.Win32
Imports ProbeComponentDesigner.GetPCDInfo
Imports Xunit

''' <summary>
''' PCDInfo against Mono's registry: each test adds the keys its path reads and executables with the
''' file version it needs, and removes them again.
''' </summary>
Public Class PCDInfoTests
    Implements IDisposable

    Private Const Components As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components"
    Private Const Uninstall As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pcdinfo-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly AddedKeys As New List(Of Tuple(Of RegistryKey, String))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Added In AddedKeys
            Added.Item1.DeleteSubKeyTree(Added.Item2, False)
        Next
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Creates the key with one value, remembers the highest part of its path that did not exist
    ''' yet, and closes the key so that every view of the registry sees it.
    ''' </summary>
    Private Sub AddKey(ByVal Root As RegistryKey, ByVal SubKey As String, ByVal Name As String, ByVal Value As String)
        Dim Parts() As String = SubKey.Split("\"c)
        For i As Integer = 1 To Parts.Length
            Dim Part As String = String.Join("\", Parts, 0, i)
            If Root.OpenSubKey(Part) Is Nothing Then
                AddedKeys.Add(Tuple.Create(Root, Part))
                Exit For
            End If
        Next
        Using Key As RegistryKey = Root.CreateSubKey(SubKey)
            Key.SetValue(Name, Value)
        End Using
    End Sub

    ''' <summary>
    ''' Writes an executable whose file version is Version, in a new subfolder of the test folder.
    ''' </summary>
    Private Function MakeExecutable(ByVal SubFolder As String, ByVal FileName As String, ByVal Version As String) As String
        Dim Dir As String = Path.Combine(Folder, SubFolder)
        Directory.CreateDirectory(Dir)
        Dim Assembly As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName(Path.GetFileNameWithoutExtension(FileName)), AssemblyBuilderAccess.Save, Dir)
        Assembly.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {Version}))
        Assembly.DefineVersionInfoResource()
        Assembly.DefineDynamicModule(FileName, FileName)
        Assembly.Save(FileName)
        Return Path.Combine(Dir, FileName)
    End Function

    Private Sub SetSearchOrder(ByVal RegistrySubkey As String, ByVal SearchOrder As String)
        AddKey(Registry.CurrentUser, "Software\WAI\PC-DMIS\" & RegistrySubkey & "\Option", "SearchOrder", SearchOrder)
    End Sub

    <Fact>
    Public Sub ListsTheInstallsWhoseExecutableExists()
        Dim Registered As String = MakeExecutable("PC-DMIS 2012", "PCDLRN.exe", "2012.1.0.0")
        Dim Other As String = MakeExecutable("Other", "PCDLRN.exe", "1.0.0.0")
        SetSearchOrder("2012 MR1", "146")
        ' The program asks the registered automation server for its instance.
        AddKey(Registry.ClassesRoot, "PCDLRN.Application\CLSID", "", "{0F1E2D3C-0000-4000-8000-000000000001}")
        AddKey(Registry.ClassesRoot, "CLSID\{0F1E2D3C-0000-4000-8000-000000000001}\LocalServer32", "", """" & Registered & """")
        AddKey(Registry.LocalMachine, Components & "\C0MP0NENT1", "1", Registered)
        AddKey(Registry.LocalMachine, Components & "\C0MP0NENT2", "1", Path.Combine(Folder, "PC-DMIS 2010", "PCDLRN.exe"))
        AddKey(Registry.LocalMachine, Components & "\C0MP0NENT3", "1", Other)
        ' Mono keeps registry key names in lower case only, so the "PC-DMIS ..." entries of this
        ' key can't be had here; the key itself must exist.
        AddKey(Registry.LocalMachine, Uninstall, "", "")

        Dim Info As New PCDInfo()

        Assert.Equal(Registered, Info.PCDExecutable)
        Assert.Equal({Registered}, Info.AllInstalledValidPCDVersions())
    End Sub

    <Fact>
    Public Sub VersionFrom2011OnUsesTheDataFolders()
        Dim Executable As String = MakeExecutable("PC-DMIS", "pcdlrn.exe", "2011.2.0.123")
        SetSearchOrder("2011 MR2", "146")

        Dim Info As New PCDInfo(Executable)

        Assert.Equal(Path.Combine(Folder, "PC-DMIS"), Info.PCDInstallFolder)
        Assert.Equal("2011 MR2", Info.PCDRegistrySubkey)
        Assert.Equal("2011MR2_Build123", Info.PCDVersionString)
        Assert.Equal("2011 MR2 (" & Path.Combine(Folder, "PC-DMIS") & ")", Info.PCDDisplayName)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\WAI\PC-DMIS\2011 MR2", Info.PCDUserFilesFolder)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\WAI\PC-DMIS\2011 MR2", Info.PCDSetupFilesFolder)
    End Sub

    <Fact>
    Public Sub VersionBefore2010UsesTheInstallFolder()
        Dim Executable As String = MakeExecutable("PC-DMIS 4.3", "pcdlrn.exe", "4.3.0.0")
        SetSearchOrder("", "146")
        Dim InstallFolder As String = Path.Combine(Folder, "PC-DMIS 4.3")

        Dim Info As New PCDInfo(Executable)

        Assert.Equal("", Info.PCDRegistrySubkey)
        Assert.Equal("4", Info.PCDVersionString)
        Assert.Equal(InstallFolder & "\" & Environment.UserName, Info.PCDUserFilesFolder)
        Assert.Equal(InstallFolder, Info.PCDSetupFilesFolder)
    End Sub

    <Fact>
    Public Sub SearchOrderBitsBecomeTheSearchOptions()
        Dim Executable As String = MakeExecutable("PC-DMIS", "pcdlrn.exe", "2013.0.0.0")
        ' 389 is 110000101 in binary; its lowest bit is the first flag.
        SetSearchOrder("2013", "389")

        Dim Options As SearchOptions = New PCDInfo(Executable).PCDSearchOptions

        Assert.Equal({True, False, True, False, False, False, False, True, True},
                     {Options.RecallAlignment_SearchesInCurrentDirectory, Options.RecallAlignment_SearchesInUserDirectory, Options.RecallAlignment_SearchesInCurrentDirectoryFirst,
                      Options.LoadProbe_SearchesInCurrentDirectory, Options.LoadProbe_SearchesInUserDirectory, Options.LoadProbe_SearchesInCurrentDirectoryFirst,
                      Options.Subroutine_SearchesInCurrentDirectory, Options.Subroutine_SearchesInUserDirectory, Options.Subroutine_SearchesInCurrentDirectoryFirst})
    End Sub
End Class
