' Shared with SdkLibV65, which compiles this file with SDKLIBV65 defined.
#If SDKLIBV65 Then
Namespace SdkLibV65.Logger
#Else
Namespace SdkLibV64.Logger
#End If

    Public Class CLogUtility

        ''' <summary>ログファイル名に使う時刻文字列(yyyyMMddHHmmssfff)</summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
