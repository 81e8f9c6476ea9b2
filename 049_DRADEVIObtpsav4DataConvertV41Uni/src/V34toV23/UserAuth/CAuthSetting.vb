' Converts v3.4 authentication settings to the v2.3 form in two steps: each method runs the
' v3.4-to-v3.0 converter and passes its result to the v3.0-to-v2.3 converter. Both methods are
' shared and keep no state.
Namespace V34toV23.UserAuth
    Public Class CAuthSetting
        '（認証ユーザー設定）

        Public Shared Function ConvertItem _
                (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' Nothing is passed as the v3.0 destination, so only the final stage sees the caller's
            ' dest and supplies the value returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList _
                (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertList(source))

        End Function

    End Class
End Namespace
