Namespace Utility

    Public Class CConst

        ''' <summary>
        ''' No leading dot here; keep it matching the *.bin pattern in the filter.
        ''' </summary>
        Public Shared MFP_FILE_EXT As String = "bin"
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

    End Class

End Namespace
