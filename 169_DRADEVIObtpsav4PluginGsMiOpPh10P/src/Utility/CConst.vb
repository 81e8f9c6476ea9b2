Namespace Utility
Public Class CConst
    ''' <summary>
    ''' MFPバックアップファイル拡張子
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared MFP_FILE_EXT As String = "bin"
    ''' <summary>
    ''' MFPバックアップファイルフィルタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"
End Class
End Namespace
