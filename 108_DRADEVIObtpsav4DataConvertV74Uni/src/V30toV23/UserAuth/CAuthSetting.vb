
' Relays V30-to-V23 user authentication setting conversions to the v3
' UnityToUnity.V30toV23.UserAuth.CAuthSetting and keeps no state of its own.
Namespace V30toV23.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest goes through ByRef, so a new object that the v3 method assigns to it reaches the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes and returns one CActiveDirectoryDomainInfo object, not a collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
