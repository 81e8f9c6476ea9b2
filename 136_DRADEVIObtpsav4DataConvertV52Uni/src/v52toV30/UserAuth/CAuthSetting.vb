' Converts authentication settings and Active Directory domain info from 5.2 to 3.0 by chaining
' two existing step converters, adding no field logic of its own.
Namespace v52toV30.UserAuth
    ''' <summary>
    ''' Goes from 5.2 to 3.0 through 5.0: v52toV50, then V50toV30. IsNeedTrack goes to both steps.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so an assignment the 3.0 step makes to it also reaches the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The 5.0 step always receives Nothing as its destination, and only the final step
            ' sees the caller's dest.
            Return V50toV30.UserAuth.CAuthSetting.ConvertItem(v52toV50.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest, IsNeedTrack)
        End Function

        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes no destination; the 3.0 step's return value is handed straight back.
            Return V50toV30.UserAuth.CAuthSetting.ConvertList(v52toV50.UserAuth.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
