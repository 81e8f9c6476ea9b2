' Converts 2.0 user-authentication settings and Active Directory domain entries to 5.0 types in
' three stages: V20toV23, then V23toV30 from the 3.0 converter library, then this library's
' V30toV50 converter. The first two stages get Nothing as their destination, so the caller's dest
' is handed only to the last stage. Both methods are stateless.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectDevice = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DataObjectDeviceParameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter


Namespace V20toV50.UserAuth
    ''' <summary>
    ''' UserAuth-AuthSettingのデータコンバータ
    ''' </summary>
    ''' <remarks>
    ''' FW3.0-2.1のBT用
    ''' </remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' e-BR、e-Next不要　1オブジェクトの変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
            , ByRef dest As DataObjectDevice.CAuthSetting _
            ) As DataObjectDevice.CAuthSetting

            Dim target2 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = source
            Dim target3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The inner 2.0→2.3 call runs first and its result is the 2.3→3.0 input; the nesting
            ' sets the order, since each converter accepts only the preceding version's type.
            target3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                      DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(target2, Nothing), Nothing)
            ' dest passes ByRef into the 3.0→5.0 converter, so an object that converter assigns to
            ' it is seen by the caller as well as returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(target3, dest)

        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　List項目の変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            , ByRef dest As DataObjectDeviceParameter.CActiveDirectoryDomainInfo) _
            As DataObjectDeviceParameter.CActiveDirectoryDomainInfo

            Dim target2 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim target3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This is the same nested 2.0→2.3→3.0 chain as ConvertItem, here for one domain entry,
            ' with Nothing as both intermediate destinations.
            target3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                      DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(target2, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(target3, dest)

        End Function

    End Class

End Namespace
