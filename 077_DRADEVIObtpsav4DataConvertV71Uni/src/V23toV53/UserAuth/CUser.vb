' Converts version 2.3 user data, including user lists, single users, authenticated-user settings
' and their counters, into version 5.3 objects. It does this by chaining the v3 2.3-to-3.0 user
' converter with the v4 3.0-to-5.3 one. The application options object goes only to the second
' stage; the first stage is never given it. So anything the options change happens during the
' 3.0-to-5.3 step. The counter methods take no options at all. No state is kept between calls.
Namespace V23toV53.UserAuth
''' <summary>
''' ユーザー の概要の説明です
''' </summary>
Public Class CUser
    ''' <summary>
    ''' CUserInfoCollectionクラスのインスタンス生成
    ''' </summary>
    ''' <param name="sourceList">変換前クラス</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
        ' The 2.3 list is converted to a 3.0 collection without options. That collection and
        ' oAppOption then go to the 3.0-to-5.3 CreateCollection, whose result is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV53.UserAuth.CUser _
                                .CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser _
                                                .CreateCollection(sourceList), oAppOption)
    End Function

    ''' <summary>
    ''' CUserInfoCollectionクラスのコレクションへの追加
    ''' </summary>
    ''' <param name="sourceList">変換前クラス</param>
    ''' <param name="destList">変換後クラス</param>
    ''' <param name="intStartIndex">挿入する配列の開始インデックス</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>追加後のインデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                             ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                             ByVal intStartIndex As Integer, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Only CreateCollection from the first stage is used here, so the whole source list
        ' becomes a new 3.0 collection before anything is inserted. Putting it into destList from
        ' intStartIndex, applying oAppOption and computing the returned index are all done by the
        ' second stage's MoveCollection. destList is ByRef and passes straight through.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV53.UserAuth.CUser _
                                .MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser _
                                                .CreateCollection(sourceList), _
                                                destList, _
                                                intStartIndex, _
                                                oAppOption)
    End Function

    ''' <summary>
    ''' CUserInfoクラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                             ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo
        ' The first stage receives Nothing as its destination, and the caller's dest and
        ' oAppOption go only to the 5.3 stage. dest is ByVal here. If the inner call swaps the
        ' reference, the caller gets the new user object only from the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV53.UserAuth.CUser _
                                .ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser _
                                                .ConvertItem(source, Nothing), dest, oAppOption)
    End Function

    ''' <summary>
    ''' 認証ユーザー設定 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                             ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        ' The authenticated-user setting is converted to 3.0 with a Nothing destination and no
        ' options. The ByRef dest and oAppOption are then passed to the 3.0-to-5.3
        ' ConvertAuthUserSetting, and its result is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV53.UserAuth.CUser _
                                .ConvertAuthUserSetting(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser _
                                                .ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
    End Function

    ''' <summary>
    '''枚数集計 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' This method takes no application options, unlike the other user conversions. It calls
        ' the type-counter converters of the user classes in both stages, not the track classes.
        ' The caller's dest reaches only the second stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV53.UserAuth.CUser _
                                .ConvertTypeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser _
                                                .ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    '''サイズ集計 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        ' Like the type counter, this uses the user-class size-counter converters in both stages
        ' and takes no options. The first stage is given Nothing as its destination, and the ByRef
        ' dest goes to the 3.0-to-5.3 call.
        Return DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV53.UserAuth.CUser _
                                .ConvertSizeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser _
                                                .ConvertSizeCounter(source, Nothing), dest)
    End Function

End Class
End Namespace
