' Holds the backup file extension and the file-dialog filter string built from it.
Namespace Utility
    Public Class CConst

        Public Shared MFP_FILE_EXT As String = "bin"
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*." & MFP_FILE_EXT & ")|*." & MFP_FILE_EXT

    End Class
End Namespace
