Namespace Global.DRADEVIO.bt.psa.v3.Plugin.EmPPh10Plugin.Utility

    Public Class CCommon

        ''' <summary>
        ''' The current time as yyyyMMddHHmmssfff, usable in a file name.
        ''' </summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
