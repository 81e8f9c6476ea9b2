' Returns the local time as 17 digits, year down to milliseconds, with no separators.
Namespace SdkLibV515s.Logger

    Public Class CLogUtility

        ''' <summary>ログファイル名に使う時刻文字列(yyyyMMddHHmmssfff)</summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
