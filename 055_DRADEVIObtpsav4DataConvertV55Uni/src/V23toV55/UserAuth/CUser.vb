' Converts V23 user authentication data (user collections, single users, per-user auth settings,
' and type and size counters) to the V55 object model by chaining two converters. Every method
' runs the V23-to-V30 user converter first, passes its result to the V30-to-V55 user converter,
' and returns that result. The CAppOption argument is handed only to the second stage, because the
' first stage takes no application options. Any option-dependent difference can therefore arise
' only in the V30-to-V55 step. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V23toV55.UserAuth
    ''' <summary>
    ''' ユーザー認証設定 ユーザー情報をコレクションに変換するクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' ユーザー情報のコレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>登録情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' The first stage has no AppOption parameter, so the V30 intermediate does not depend
            ' on oAppOption.
            Dim v30Collection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' oAppOption enters the conversion only here, together with the full intermediate
            ' collection.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.CreateCollection(v30Collection, oAppOption)
        End Function

        ''' <summary>
        ''' 指定された範囲のオブジェクトを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">移動開始位置</param>        
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>移動数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' All of sourceList is converted before moving, and the start position is not applied
            ' until the second stage. A partial move therefore still costs a full V23-to-V30 pass.
            Dim v30Collection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' intStartIndex indexes the V30 intermediate. destList is ByRef and forwarded as such,
            ' so a collection the second stage assigns is visible to the caller.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.MoveCollection(v30Collection, destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' ユーザー情報をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        ''' <param name="oAppOption">AppOption情報</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            ' The V30 user is produced with Nothing as target, so the intermediate depends only on
            ' source.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' Because dest is ByVal, callers see a replaced object only through the return value,
            ' not through their own variable.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertItem(v30Object, dest, oAppOption)
        End Function

        ''' <summary>
        ''' ユーザー認証設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        ''' <param name="oAppOption">AppOption情報</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' The auth user setting is first converted to V30 without any target object or
            ' application options.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' Unlike the counter conversions below, this step also receives oAppOption, and the
            ' caller's ByRef dest may be reassigned by it.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertAuthUserSetting(v30Object, dest, oAppOption)

        End Function

        ''' <summary>
        ''' ユーザータイプカウンター設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Counters take no AppOption in either stage. The conversion goes from source to a V30
            ' intermediate and then into the caller's ByRef dest.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertTypeCounter(v30Object, dest)
        End Function


        ''' <summary>
        ''' ユーザーサイズカウンター設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' This follows ConvertTypeCounter, using the size counter converters of the user class
            ' rather than those of the track class.
            Dim v30Object As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertSizeCounter(v30Object, dest)

        End Function

    End Class

End Namespace
