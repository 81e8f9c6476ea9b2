' Converts v3.4 user data to the v2.3 form: user collections, single users, the authentication
' user setting and the type and size counters. Each method first converts to v3.0 and then from
' v3.0 to v2.3, so the v3.0 objects exist only between the two calls. No state is kept, and the
' field-by-field rules live in the two stages called here.
Namespace V34toV23.UserAuth
    Public Class CUser
        '（ユーザー）

        Public Shared Function CreateCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' The first stage builds a complete v3.0 collection from sourceList. The second stage
            ' turns it into the v2.3 collection that is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection _
        , ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
        , ByVal intStartIndex As Integer) As Integer
            ' sourceList is fully converted with CreateCollection before destList is touched. Only
            ' the v3.0-to-v2.3 stage receives destList and intStartIndex, and its integer result
            ' is passed straight back.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem _
                    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, _
                    ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' dest is passed ByVal, so even if the final stage assigns its parameter, the caller's
            ' variable stays as it was. The result comes back through the return value.
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                UnityToUnity.V34toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting _
                    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                    ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The intermediate v3.0 setting is made with Nothing as its destination. The caller's
            ' ByRef dest is handed only to the v3.0-to-v2.3 converter.
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                UnityToUnity.V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters take the same two-stage path, with no intermediate destination.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters also go v3.4 to v3.0 without a destination, then v3.0 to v2.3 into
            ' dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter _
            (DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
