' Converts V23 user records to V53: user lists, single users, user authentication settings, and
' type and size counters. Each one runs through the V23toV30 converter in DataConvertV30 and then
' through the V30toV53 converter of the same name. The application options object is a V2 type,
' yet it is passed only to the second stage, so any option-dependent mapping is applied to V30
' data. No state is kept between calls; each method is a single nested call whose result is
' returned as is.
Namespace V23toV53.UserAuth

    Public Class CUser

#Region "使用者情報（User）のコンバート"

        ''' <summary>
        ''' 使用者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' oAppOption is not given to the V23toV30 CreateCollection. The full list is first
            ' turned into V30 entries, and only the V30toV53 stage applies the options while
            ' building the V53 list.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
        End Function

        ''' <summary>
        ''' 使用者リストのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>取得数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' intStartIndex indexes the intermediate V30 list built from all of sourceList, not a
            ' subset of it. The returned count comes straight from the V30toV53 MoveCollection.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' 使用者アイテムのコンバート
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' Nothing is passed as the V30 target, so the second stage works on whatever the first
            ' stage returns. dest and oAppOption reach only the second stage.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
        End Function

        ''' <summary>
        ''' ユーザ認証設定のコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' Initialised to Nothing so the V23toV30 stage starts with no target object; the
            ' setting it returns, not this variable, is what goes to the next stage.
            Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Unlike the two counter conversions below, this one passes oAppOption on to the
            ' V30toV53 stage.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, V30Data), dest, oAppOption)
        End Function

        ''' <summary>
        ''' TypeCounterのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Counters take no application options; the V30 counter from the first stage is
            ' converted straight into dest.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, v30Source), dest)
        End Function

        ''' <summary>
        ''' SizeCounterのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Uses the CUser converters at both stages rather than the CTrack ones, even though
            ' the counter types are the same UserAuth.Parameter classes.
            Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, v30Source), dest)
        End Function

#End Region

    End Class
End Namespace
