Namespace GetPCDInfo
    Public Class TypeConversion
        ''' <summary>
        ''' The binary digits of a number, highest first: 146 gives "10010010".
        ''' </summary>
        Public Shared Function Dec2Bin(ByVal Number As Long) As String
            Return Convert.ToString(Number, 2)
        End Function
    End Class
End Namespace
