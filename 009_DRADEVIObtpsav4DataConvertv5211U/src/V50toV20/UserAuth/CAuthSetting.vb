' Converts V50 authentication settings and Active Directory domain info down to V20 by chaining
' the V50-to-V30, V30-to-V23 and V23-to-V20 converters. No fields are mapped directly in this
' class.
#Region " Option Definitions "

Option Strict On
Option Explicit On

#End Region

#Region " Imports Definitions "

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports v2AuthSetting = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
Imports v2ActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

#End Region

Namespace V50toV20.UserAuth
Public Class CAuthSetting

#Region " Copy Item Method "

    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As v2AuthSetting, ByVal IsNeedTrack As Boolean) As v2AuthSetting

#Region " Convert Item "

        ' IsNeedTrack is handed only to the first step. The inner steps build fresh intermediates
        ' from Nothing, and only the last step writes into the caller's dest.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                          DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                            DataConvertv5211.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack) _
                          , Nothing) _
                        , dest _
                        )

#End Region

    End Function

#End Region

#Region " Copy List Method "

    Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2ActiveDirectoryDomainInfo

#Region " Convert List "

        ' The domain info goes through the same three list converters with no target object, and
        ' the result of the last one is returned.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
                  DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                    DataConvertv5211.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)))

#End Region

    End Function

#End Region

End Class
End Namespace
