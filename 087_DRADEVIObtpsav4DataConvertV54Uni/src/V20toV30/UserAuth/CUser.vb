Imports DataObjectDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectDeviceParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter


Namespace V20toV30.UserAuth
    ''' <summary>
    ''' UserAuth-Userのデータコンバータ
    ''' </summary>
    ''' <remarks>
    ''' FW3.0-2.1のBT用
    ''' </remarks>
    Public Class CUser
        ''' <summary>
        ''' e-BR、e-Next不要　全ユーザーのリストを返す
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectDevice.CUserInfoCollection
            '2.0→2.3
            Dim collectionV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            '2.3→3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(collectionV30)
        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　全ユーザーのリストに移す
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
            , ByRef destList As DataObjectDevice.CUserInfoCollection _
            , ByVal intStartIndex As Integer _
            ) As Integer

            '2.0→2.3
            Dim collectionV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            '2.3→3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(collectionV30, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　1オブジェクトの変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
            , ByVal dest As DataObjectDevice.CUserInfo) As DataObjectDevice.CUserInfo

            '2.0→2.3
            Dim userV3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo _
                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            '2.3→3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(userV3, dest)
        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　ユーザー認証設定パラメータの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
            , ByRef dest As DataObjectDeviceParameter.CAuthUserSetting) As DataObjectDeviceParameter.CAuthUserSetting

            'Convert 2.0 -> 2.3
            Dim userTmpV2_3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            'Convert 2.3 -> 3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(userTmpV2_3, dest)
        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　Type別カウンタの変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
            , ByRef dest As DataObjectDeviceParameter.CTypeCounter) As DataObjectDeviceParameter.CTypeCounter

            'Convert 2.0 -> 2.3
            Dim userTmpV2_3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            'Convert 2.3 -> 3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(userTmpV2_3, dest)
        End Function

        ''' <summary>
        ''' e-BR、e-Next不要　Size別カウンタの変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
            , ByRef dest As DataObjectDeviceParameter.CSizeCounter) As DataObjectDeviceParameter.CSizeCounter

            'Convert 2.0 -> 2.3
            Dim userTmpV2_3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            'Convert 2.3 -> 3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(userTmpV2_3, dest)
        End Function
    End Class
End Namespace
