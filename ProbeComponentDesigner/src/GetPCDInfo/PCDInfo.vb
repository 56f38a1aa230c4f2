' Declares the ANSI shell32 special-folder lookup and the CSIDL numbers that
' GetAllInfoAboutThisPCDVersion passes to GetSpecialFolderLocation to resolve the three data
' roots.
Option Strict On
Option Explicit On
Option Infer Off


Namespace GetPCDInfo
Partial Public Class PCDInfo

    ''' <summary>
    ''' lpszPath is the buffer the API writes the folder path into, and fCreate is passed as an
    ''' Integer flag.
    ''' </summary>
    Public Declare Function SHGetSpecialFolderPath Lib "shell32.dll" Alias "SHGetSpecialFolderPathA" (ByVal hwndowner As IntPtr, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Integer) As Integer

    ' CSIDL (Constant Special Item ID List) specifies the special folder 

    Private Const CSIDL_LOCAL_APPDATA As Integer = 28
    Private Const CSIDL_COMMON_APPDATA As Integer = 35
    Private Const CSIDL_COMMON_DOCUMENTS As Integer = 46
End Class
End Namespace
