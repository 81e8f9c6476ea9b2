Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Imports V23 = DRADEVIO.bt.psa.v2.DataObject
Imports T30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V611toV20.UserAuth
    Public Class CAuthSetting

        '------------------------------------------------------------------------------
        ' Convert Item
        '
        ' Return: converted user auth setting
        '
        ' Parameters: source -   Ver.6.11 user auth inf
        '             dest   -   Ver.2.0 user auth inf
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting _
                                        , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
                                        , ByVal IsNeedTrack As Boolean _
                                        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' The first two stages get Nothing as their destination, so each builds a fresh
            ' intermediate object. Only the caller's dest reaches the final Ver.2.3-to-Ver.2.0
            ' stage.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(sourceV30, Nothing)

            ' Whatever the final stage returns is the result. IsNeedTrack has already had its only
            ' use, in the first stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(destV23, dest)
        End Function

        '------------------------------------------------------------------------------
        ' Convert List
        '
        ' Return: CActiveDirectoryDomainInfo
        '
        ' Parameters: source - Ver.6.11 userAuth Inf.
        '------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This is the same three-stage chain as ConvertItem, but with no destination and no
            ' tracking flag. Each stage creates its own object, and the caller gets the last one.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            'Convert v611 to v30
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV30.UserAuth.CAuthSetting.ConvertList(source)
            'Convert v30 to v23
            destV23 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(sourceV30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destV23)
        End Function

    End Class
End Namespace
