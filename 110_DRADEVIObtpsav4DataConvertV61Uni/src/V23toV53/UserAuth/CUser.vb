' Converts V2.3 user-auth user data into V5.3 objects: user info items and collections, auth-user
' settings, type counters and size counters. It does this by chaining the V23toV30 user converter
' into the V30toV53 one. The first stage always runs first and never sees the caller's destination
' or the application options. Where a first stage takes a destination it receives Nothing. The
' V3.0 object it returns is passed to the second stage together with dest, and, for the user-level
' methods, oAppOption. The class is stateless; each method's result is exactly what the second
' stage returns.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth

Namespace V23toV53.UserAuth
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' 過去のDeviceCUserもしくは、UserAuthParameter名前空間のClassをDeviceCUserに変換します。
    ''' </summary>
    ''' <remarks>
    ''' [2008/12/02]新規作成 CUser.vb 
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Class CUser

#Region "CUser"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ユーザーのコレクションへ変換する
        ''' </summary>
        ''' <param name="sourceList">ユーザーのコレクション</param>
        ''' <param name="oAppOption">アプリオプション(V2)</param>
        ''' <returns>ユーザーのコレクション</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' sourceList is first turned into a V3.0 user collection, which takes no application
            ' options. oAppOption is applied only when the V30toV53 stage builds the V5.3
            ' collection. Any option-dependent handling of users therefore happens in that second
            ' stage.
            Return (V30toV53.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption))
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 既存のコレクションへコレクションを移動する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト(移送先)</param>
        ''' <param name="intStartIndex">挿入先の位置</param>
        ''' <param name="oAppOption">アプリオプション(V2)</param>
        ''' <returns>挿入したオブジェクトのIndex</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The V2.3 list is converted into a new V3.0 collection before insertion. destList,
            ' intStartIndex and oAppOption then go to the V30toV53 MoveCollection, which alone
            ' decides the insertion and the Integer returned.
            Return (V30toV53.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption))
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの変換を行う
        ''' </summary>
        ''' <param name="source">変更元オブジェクト</param>
        ''' <param name="dest">変更先オブジェクト</param>
        ''' <param name="oAppOption">アプリオプション(V2)</param>
        ''' <returns>ユーザー情報</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, _
            ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo

            ' The V23toV30 conversion gets Nothing as its destination, so the V3.0 user is
            ' whatever it returns. dest and oAppOption are used only by the second stage, whose
            ' result is returned.
            Return (V30toV53.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption))
        End Function
#End Region

#Region "UserAuthParameter"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 過去のデータオブジェクトから認証ユーザー設定を変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(UserAuth.Parameter~)(VER2.3)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">アプリオプション(V2)</param>
        ''' <returns>DeviceCUser.Parameter~</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' tmpSetting refers to the same value as source and is read only by the first
            ' conversion stage below.
            Dim tmpSetting As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' The auth-user setting goes V2.3 to V3.0 with no destination and no options, then
            ' V3.0 to V5.3 with the caller's ByRef dest and oAppOption. This method and the
            ' user-level ones are the only ones here that take oAppOption; the counter converters
            ' below take none.
            Return (V30toV53.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tmpSetting, Nothing), dest, oAppOption))
        End Function

        ''' <summary>
        ''' 過去のデータオブジェクトから回数情報変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(UserAuth.Parameter~)(VER2.3)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>DeviceCUser.Parameter~</returns>
        Public Overloads Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
            ) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' Holds source for the first stage; nothing else uses it.
            Dim tmpSetting As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            ' Same two-stage path for the user type counter: V23toV30 with Nothing as destination,
            ' then V30toV53 with dest. The V5.3 counter reflects only what survived the V3.0 step.
            Return (V30toV53.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(tmpSetting, Nothing), dest))
        End Function

        ''' <summary>
        ''' 過去のデータオブジェクトからサイズ情報変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(UserAuth.Parameter~)(VER2.3)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>DeviceCUser.Parameter~</returns>
        Public Overloads Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
            ) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Holds source for the size-counter first stage.
            Dim tmpSetting As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            ' Size counter path: V2.3 to V3.0 without a destination, then V3.0 to V5.3 into dest.
            ' The second stage's return value is the method's result.
            Return (V30toV53.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(tmpSetting, Nothing), dest))
        End Function
#End Region

    End Class
End Namespace
