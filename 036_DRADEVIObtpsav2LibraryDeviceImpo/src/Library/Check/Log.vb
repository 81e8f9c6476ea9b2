Namespace Library.Check
''' <summary>
''' Both methods return True for any path, including the empty default. Nothing is written by the
''' shown code.
''' </summary>
Public Class Log

    Private Const DefaultPath As String = "C:\Temp\Log.txt"
#Region "Public"

    ''' <summary>
    ''' ログファイルの生成
    ''' </summary>
    ''' <param name="strFilePath">ログファイルのパス</param>
    ''' <returns>
    ''' True  ・・・ログファイル生成成功
    ''' False ・・・ログフラィル生成失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateFile(Optional ByVal strFilePath As String = "") As Boolean

        Return True

    End Function

    ''' <summary>
    ''' ログの書き込み
    ''' </summary>
    ''' <param name="strMessage">書き込むメッセージ</param>
    ''' <param name="strFilePath">書き込むログのパス</param>
    ''' <returns>
    ''' True  ・・・ログファイルへの書き込み成功
    ''' False ・・・ログフラィルへの書き込み失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function ApendLog(ByVal strMessage As String, Optional ByVal strFilePath As String = "") As Boolean

        Return True

    End Function
#End Region
#Region "Private"
#End Region
End Class
End Namespace
