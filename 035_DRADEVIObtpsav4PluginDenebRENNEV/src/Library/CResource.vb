' Looks up display strings in the project resources by ID. GetResource adds the plugin namespace
' when the ID lacks it, turns dots into underscores to form the resource name, and passes missing
' or empty results to ApendLog. GetResource_Japanese returns its input unchanged, and the log
' methods return True.
Namespace Library
    ''' <summary>
    ''' リソース管理クラス
    ''' </summary>
    Public Class CResource

#Region " メンバー定数定義 "
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin."
        Private Const DefaultPath As String = "C:\Temp\Log.txt"
#End Region

#Region "メソッド"

#Region " リソース取得 "

        ''' <summary>
        ''' リソースコードの値を取得する
        ''' </summary>
        ''' <param name="strResourceCode">リソース コード</param>
        ''' <returns>取得したメッセージ</returns>
        Public Overloads Shared Function GetResource(ByVal strResourceCode As String, _
                                                     Optional ByVal sTag As String = "", _
                                                     Optional ByVal tText As String = "") As String
            '///////////////////////////////////////////////
            'コードの値を取得する
            'ログファイルに、条件に一致するリソースを登録
            '1,存在しない場合
            '2,空文字列の場合
            '///////////////////////////////////////////////
            Dim sTmpString As String = ""
            Try
                ' InStr matches the prefix anywhere in the code, not only at the start. For
                ' example, "Message_ExitSystem" becomes
                ' "DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Message_ExitSystem".
                If (InStr(strResourceCode, DEFAULT_NAMESPACE) = 0) Then
                    strResourceCode = DEFAULT_NAMESPACE & strResourceCode
                End If
                ' Holds the prefixed code so that, if GetString throws and the empty Catch
                ' swallows the exception, the caller gets the code itself rather than an empty
                ' string.
                sTmpString = strResourceCode
                ' Resource names use underscores instead of dots, giving
                ' "DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_Message_ExitSystem".
                sTmpString = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
                ' Logs when the lookup returns Nothing, an empty string or the name itself.
                ' Logging does not change the returned text, so a missing resource reaches the
                ' caller as Nothing.
                If strResourceCode = sTmpString OrElse sTmpString Is Nothing OrElse sTmpString = "" Then
                    ApendLog(strResourceCode & "," & sTag & "," & tText)
                End If
                ' A resource that holds only a carriage return (character 13) is treated as empty
                ' and returned as "".
                If Len(sTmpString) = 1 AndAlso Asc(Left(sTmpString, 1)) = 13 Then sTmpString = ""
            Catch ex As Exception
            End Try
            Return sTmpString

        End Function

        Public Overloads Shared Function GetResource_Japanese(ByVal strResourceCode As String) As String
            ' Returns the given text as is, with no lookup.
            Return strResourceCode
        End Function

#End Region
#Region "ログ"

        Public Overloads Shared Function CreateLogFile(Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns True for any input; GetResource ignores the result.
        ''' </summary>
        Public Overloads Shared Function ApendLog(ByVal strMessage As String, Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            ' Nothing becomes an empty name. Otherwise every dot is replaced, so "a.b.c" gives
            ' "a_b_c".
            If IsNothing(target) Then
                Return ""
            End If
            Return target.Replace(".", "_")
        End Function
#End Region

#End Region


    End Class
End Namespace
