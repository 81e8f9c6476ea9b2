' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
#If SDKLIBV67 Then
Namespace SdkLibV67.Logger
#Else
Namespace SdkLibV66.Logger
#End If

    Public Class CLogUtility

        ''' <summary>ログファイル名に使う時刻文字列(yyyyMMddHHmmssfff)</summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
