' Converts the V50 user authentication setting and Active Directory domain info to their V30
' forms. Each method passes its arguments unchanged to the DataConvertV50 UnityToUnity class of
' the same name and returns what that class returns.
Namespace V50toV30.UserAuth
    ''' <summary>
    ''' Forwards to DataConvertV50's class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' The converted setting comes back as the return value, and dest and IsNeedTrack are
        ''' passed on exactly as given.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, dest, IsNeedTrack)
        End Function

        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
