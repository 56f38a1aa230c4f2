Namespace GetPCDInfo
    Public Class clsSpecialFolder
        ''' <summary>
        ''' The path of a special folder; the CSIDL numbers equal the values of
        ''' Environment.SpecialFolder (28 local application data, 35 common application data, 46
        ''' common documents).
        ''' </summary>
        Public Function GetSpecialFolderLocation(ByVal CSIDL As Integer) As String
            Return Environment.GetFolderPath(CType(CSIDL, Environment.SpecialFolder))
        End Function
    End Class
End Namespace
