' Converts v2 user-authentication settings and Active Directory domain info to the v5211 model by
' chaining three existing one-step converters: v2 to v2.3, v2.3 to v3.0, then v3.0 to v5211. Each
' inner stage gets Nothing as its destination, and the caller's dest reaches only the final stage.
Namespace V20tov5211.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsMonochrome is consulted only by the final v3.0-to-v5211 step; the earlier steps take
        ''' no such flag.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CAuthSetting.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
        End Function
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CAuthSetting.ConvertList( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
