' Converts v2 user-authentication settings and Active Directory domain info to the V53 object
' model by chaining three existing step converters: V20toV23, then V23toV30, then V30toV53. The
' methods add no logic of their own. The innermost call gets Nothing as its destination, and the
' middle step gets a local V30 variable that starts as Nothing. Only the last step receives the
' caller's dest.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth

Namespace V20toV53.UserAuth
    Public Class CAuthSetting

#Region "Method"

#Region "Convert Item"

        ''' <summary>
        ''' Only the final V30toV53 step sees IsMonochrome, because the earlier steps take no such
        ''' flag. The result is whatever that last step returns, so how dest is filled or replaced
        ''' is decided there.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                                                       DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem( _
                                                                                        source, Nothing), oTemp), _
                                       dest, IsMonochrome)

        End Function

        ''' <summary>
        ''' Uses the same three-step chain for one domain-info object, but unlike ConvertItem it has
        ''' no extra flag to forward.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList( _
                                                                                        source, Nothing), oTemp), dest)
        End Function

#End Region

#End Region

    End Class
End Namespace
