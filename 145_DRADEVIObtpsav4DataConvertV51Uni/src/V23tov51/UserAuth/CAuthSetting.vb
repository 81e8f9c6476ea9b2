' Converts v2.3 user authentication settings and the CActiveDirectoryDomainInfo domain object to
' v5.1. Each goes through the V23toV30 UserAuth CAuthSetting converter and then the V30tov51 one,
' and the second result is returned. Each call passes Nothing as the v3.0 destination and forwards
' the caller's ByRef dest only to the v5.1 stage; no state is kept.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V23tov51.UserAuth
    '指定されたリストのみ利用できる
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' The v3.0 result is a temporary; only the v5.1 object returned below reaches the
            ' caller.
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CAuthSetting.ConvertItem(v30obj, dest)

        End Function

        ''' <summary>
        ''' Handles a single CActiveDirectoryDomainInfo object with the same item-style chain as
        ''' ConvertItem, including the ByRef dest handed to the second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CAuthSetting.ConvertList(v30obj, dest)
        End Function


    End Class
End Namespace
