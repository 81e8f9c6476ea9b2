' Converts V5.0 user data into V2.0 form: user entries, their collections, authentication user
' settings, and the per-type and per-size counters. Every method chains the V5.0 to V3.0, V3.0 to
' V2.3 and V2.3 to V2.0 user converters and returns what the last one returns, giving Nothing to
' each intermediate stage that takes a destination. CreateCollection, MoveCollection, ConvertItem
' and ConvertAuthUserSetting also take an app option, which is handed only to the first stage.
' MoveCollection first builds the whole V2.3 collection from sourceList, then lets the final stage
' work on destList with intStartIndex.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DatObj = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DatObjP = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DatObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DatObjV23P = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Namespace V50toV20.UserAuth
''' <summary>
''' The class holds no fields, so each shared method works on its own arguments alone and needs no
''' setup or call order. ConvertItem takes dest ByVal, so its caller must use the return value
''' rather than expect its own variable to change. ConvertAuthUserSetting and both counter methods
''' take dest ByRef and pass it straight to the V2.3 to V2.0 stage. The counter methods take no app
''' option, so their output cannot vary with it, unlike the four methods that accept one.
''' </summary>
Public Class CUser

#Region "<< Declare >>"
#Region "From V5.0"

    ''' <summary>
    ''' コレクションの作成処理
    ''' </summary>
    ''' <param name="sourceList">ユーザー情報リストオブジェクト</param>
    ''' <returns>変換後のリストオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DatObj.CUserInfoCollection
        '↓ 2014/12 統合運用対応
        Dim V23 As DatObjV23.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                                                   DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        '↑ 2014/12 統合運用対応

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V23)
    End Function

    ''' <summary>
    ''' X件分変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元 CUserInfoCollection</param>
    ''' <param name="destList">変換先 ref CUserInfoCollection</param>
    ''' <param name="intStartIndex">テーブル挿入位置</param>
    ''' <returns>処理済みデータ件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        '↓ 2014/12 統合運用対応
        Dim V23 As DatObjV23.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                                                   DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        '↑ 2014/12 統合運用対応

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V23, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' V2.0変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先(戻り)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                       ByVal dest As DatObj.CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DatObj.CUserInfo
        '↓ 2014/12 統合運用対応
        Dim V23 As DatObjV23.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                                         DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
        '↑ 2014/12 統合運用対応

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V23, dest)
    End Function

    ''' <summary>
    ''' ユーザー認証設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        '↓ 2014/12 統合運用対応
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
                                                                                                            DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)

        '↑ 2014/12 統合運用対応
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V23, dest)
    End Function

    ''' <summary>
    ''' 種類別カウンタ 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The user counter path is separate from the track counter path of the same name. The V3.0
        ' and V2.3 counters here are both temporaries, since each intermediate stage receives
        ' Nothing as its destination.
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
                                                                                                  DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        ' dest reaches only this last stage, whose V2.0 type counter is returned unchanged to the
        ' caller.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V23, dest)
    End Function

    ''' <summary>
    ''' サイズ別カウンタ 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters pass through the same three user stages with no app option, so nothing in
        ' their conversion can depend on that option.
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
                                                                                                   DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        ' The returned V2.0 size counter comes from the final stage, to which the caller's dest is
        ' passed as given.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V23, dest)
    End Function

#End Region
#End Region

End Class
End Namespace
