Namespace GetPCDInfo
    ''' <summary>
    ''' Where PC-DMIS searches for alignments, probes and subroutines: the bits of the version's
    ''' SearchOrder registry value, as GetSearchOptions reads them.
    ''' </summary>
    Public Class SearchOptions
        Public RecallAlignment_SearchesInCurrentDirectory As Boolean
        Public RecallAlignment_SearchesInUserDirectory As Boolean
        Public RecallAlignment_SearchesInCurrentDirectoryFirst As Boolean
        Public LoadProbe_SearchesInCurrentDirectory As Boolean
        Public LoadProbe_SearchesInUserDirectory As Boolean
        Public LoadProbe_SearchesInCurrentDirectoryFirst As Boolean
        Public Subroutine_SearchesInCurrentDirectory As Boolean
        Public Subroutine_SearchesInUserDirectory As Boolean
        Public Subroutine_SearchesInCurrentDirectoryFirst As Boolean
    End Class
End Namespace
