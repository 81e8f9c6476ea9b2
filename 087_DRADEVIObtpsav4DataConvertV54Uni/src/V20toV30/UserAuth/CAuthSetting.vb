' Converts 2.0 user-authentication settings and Active Directory domain entries to the 3.0 types
' by chaining two existing converters. The V20toV23 converter builds a 2.3 intermediate, which the
' V23toV30 converter in this library's V54 namespace then turns into the 3.0 result. Both methods
' keep no state, and only the final stage sees the caller's destination.
Imports DataObjectDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectDeviceParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter


Namespace V20toV30.UserAuth
    ''' <summary>
    ''' UserAuth-AuthSettingのデータコンバータ
    ''' </summary>
    ''' <remarks>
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
            Dim target23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' The 2.3 destination starts as Nothing, so the intermediate is whatever the V20toV23
            ' step returns; the caller's dest plays no part in this stage.
            Dim target_dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            target23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(target2, target_dest23)
            ' dest is forwarded ByRef to the 2.3→3.0 step, so any object that step assigns to it
            ' reaches the caller as well as being returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(target23, dest)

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
            Dim target23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim target_dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' This is the same two-stage route as ConvertItem, for a single domain entry: Nothing
            ' is the 2.3 destination, and the caller's dest is used only at the 3.0 stage.
            target23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(target2, target_dest23)
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(target23, dest)

        End Function

    End Class

End Namespace
