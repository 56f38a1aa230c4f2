' Holds the folder kinds that GetTheFolderName accepts and the three special-folder roots resolved
' during construction and reused later.
Option Explicit On

Namespace GetPCDInfo
Partial Public Class PCDInfo
    Public Enum EnumFolder As Integer
        CUSTOMIZEFOLDER = 0
        SETUPFILESFOLDER = 1
        DEFAULTFOLDERPROBESALIGNMENTPP = 2
    End Enum

    Private Folder_COMMON_APPDATA As String
    Private Folder_LOCAL_APPDATA As String
    Private Folder_COMMON_DOCUMENTS As String

End Class
End Namespace
