' Converts V53 user records and user-related parameters to V20 by chaining the V53-to-V30,
' V30-to-V23 and V23-to-V20 converters, with the innermost call running first. Wherever a method
' takes the application option object, only the first stage receives it, and later stages convert
' without it. Intermediate steps get Nothing as their destination, and only the final stage
' receives the caller's object or list. No state is kept; every method is Shared and independent
' of the others.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2

Imports CUserInfoV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
Imports CUserInfoV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
Imports CUserInfoV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

Imports CUserInfoCollectionV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
Imports CUserInfoCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
Imports CUserInfoCollectionV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

Imports CAuthUserSettingV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
Imports CAuthUserSettingV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
Imports CAuthUserSettingV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

Imports CTypeCounterV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

Imports CSizeCounterV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter


Namespace V53toV20.UserAuth
    Public Class CUser

#Region " CreateCollection "

        ''' <summary>
        ''' ユーザ情報のコレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">コピー元のコレクション</param>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserInfoCollectionV53, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollectionV20
            ' oAppOption affects only the V53-to-V30 collection. The V30-to-V23 and V23-to-V20
            ' steps each build their collection from the previous stage's result.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
        End Function


        ''' <summary>
        ''' ユーザ情報のコレクションを移動する
        ''' </summary>
        ''' <param name="sourceList">元コレクション</param>
        ''' <param name="destList">先コレクション</param>
        ''' <param name="intStartIndex">指定されたCUserInfoCollectionのインデックスから0からカウント開始する。</param>
        ''' <returns>追加した行数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserInfoCollectionV53, _
                                                ByRef destList As CUserInfoCollectionV20, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The first two stages create collections, and only the last stage moves their items
            ' into destList starting at intStartIndex. Its count is returned as-is; for example, a
            ' start index of 0 reaches the V23-to-V20 MoveCollection as 0.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
                destList, intStartIndex)
        End Function

#End Region

#Region " ConvertItem "

        ''' <summary>
        ''' ユーザ情報ひとつを変換する
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>    
        Public Overloads Shared Function ConvertItem(ByVal source As CUserInfoV53, ByVal dest As CUserInfoV20 _
                                                     , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoV20
            ' A single user goes from V53 to V30 with oAppOption, then from V30 to V23, with
            ' Nothing as the destination at each step, and then into dest at V20. Because dest is
            ' ByVal here, a replacement made by the final stage reaches the caller only through
            ' the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                    DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                        DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
        End Function


        ''' <summary>
        ''' CAuthUserSetting を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSettingV53, ByRef dest As CAuthUserSettingV20, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSettingV20
            Dim V30Data As CAuthUserSettingV30
            ' oAppOption is applied here, in the first stage, and nowhere else in this chain.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            ' The V30 result is converted to V23 with Nothing as destination, and then to V20 into
            ' the caller's dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V30Data, Nothing), dest)
        End Function

        ''' <summary>
        ''' CTypeCounterListV23 を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounterV53, ByRef dest As CTypeCounterV20) As CTypeCounterV20
            Dim V30Data As CTypeCounterV30
            ' Routes through the CUser converters rather than CTrack's, even though the parameter
            ' types are the same.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            ' The final V23-to-V20 stage is the only one given dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V30Data, Nothing), dest)
        End Function


        ''' <summary>
        ''' CSizeCounterListV23 を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounterV53, ByRef dest As CSizeCounterV20) As CSizeCounterV20
            Dim V30Data As CSizeCounterV30
            ' Same three-stage path as ConvertTypeCounter, using the CUser size-counter
            ' converters.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            ' The result of this last stage is what the caller gets back.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V30Data, Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
