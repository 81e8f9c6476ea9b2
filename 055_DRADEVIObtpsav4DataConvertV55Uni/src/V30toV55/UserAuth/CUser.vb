' Converts V30 user authentication data to V55 in one step and serves as the second stage of the
' V23-to-V55 user class. Creating a collection uses the V55 user collection constructor with the
' V30 list and the application options. Every other method passes its arguments straight to the
' V30toV22 user converter of the V2 DataConvertV30 library. oAppOption is forwarded wherever the
' target method accepts it: collections, single users and auth user settings, but not counters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V30toV55.UserAuth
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
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' Both the source list and oAppOption go to the constructor, so any option-dependent
            ' handling of users is left to the V55 collection.
            Return New CUserInfoCollection(sourceList, oAppOption)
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
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Arguments pass through unchanged, so intStartIndex, the ByRef destList and
            ' oAppOption are all interpreted by the delegated converter.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' ユーザー情報をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        ''' <param name="oAppOption">AppOption情報</param>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            ' dest is ByVal, so a new user object created by the delegate reaches the caller only
            ' as the return value.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CUser.ConvertItem(source, dest, oAppOption)
        End Function

        ''' <summary>
        ''' ユーザー認証設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        ''' <param name="oAppOption">AppOption情報</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' The ByRef dest lets the delegate return a new settings object through the caller's
            ' variable, and oAppOption is passed along with it.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CUser.ConvertAuthUserSetting(source, dest, oAppOption)
        End Function


        ''' <summary>
        ''' ユーザータイプカウンター設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Counter conversions take no application options in this class.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' ユーザーサイズカウンター設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>        
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' The size counter is forwarded the same way as the type counter, with dest ByRef.
            Return v2.DataConvertV30.UnityToUnity.V30toV22.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function


    End Class

End Namespace
