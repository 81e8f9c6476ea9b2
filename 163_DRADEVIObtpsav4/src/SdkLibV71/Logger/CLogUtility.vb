' Shared by SdkLibV71 (163) and SdkLibV74 (134): each compiles this file with its version's symbol.
#If SDKLIBV74 Then
Namespace SdkLibV74.Logger
#Else
Namespace SdkLibV71.Logger
#End If

    Public Class CLogUtility

        ''' <summary>ログファイル名に使う時刻文字列(yyyyMMddHHmmssfff)</summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
