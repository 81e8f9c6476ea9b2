' Shared by SdkLibV55 (074), SdkLibV63 (113), SdkLibV62 and SdkLibV422 (071): each compiles this file with its version's symbol.
#If SDKLIBV63 Then
Namespace SdkLibV63.Logger
#ElseIf SDKLIBV62 Then
Namespace SdkLibV62.Logger
#ElseIf SDKLIBV422 Then
Namespace SdkLibV422.Logger
#Else
Namespace SdkLibV55.Logger
#End If

    Public Class CLogUtility

        ''' <summary>ログファイル名に使う時刻文字列(yyyyMMddHHmmssfff)</summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
