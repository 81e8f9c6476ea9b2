' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
#If SDKLIBV613 Then
Namespace SdkLibV613.Logger
#Else
Namespace SdkLibV611.Logger
#End If

    Public Class CLogUtility

        ''' <summary>ログファイル名に使う時刻文字列(yyyyMMddHHmmssfff)</summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
