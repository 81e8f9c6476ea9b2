' Converts v5.3 authenticated-user data to v2.0 in three hops: v5.3 to v3.0, v3.0 to v2.3, and
' v2.3 to v2.0. This covers user-info collections, single user entries, the authentication user
' setting, and the type and size counters. The application options object reaches only the first
' hop, and only in the collection, item and authentication-user-setting conversions; the counter
' conversions take none. Intermediate v3.0 and v2.3 objects are locals started from Nothing
' destinations, and the caller's destination is passed only into the final hop. All members are
' Shared and hold no state.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ObjV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.UserAuth
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Namespace V53toV20.UserAuth
''' <summary>
''' The counter overloads here take the same UserAuth.Parameter counter types as CTrack's, but they
''' call the user-side converters (CUser) at every hop, not the tracking-side ones. Editing the
''' wrong converter family therefore leaves this path unchanged.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' v5.3ユーザー情報コレクションをv2.0に変換する
    ''' </summary>
    ''' <param name="sourceList">変換元ユーザー情報コレクション</param>
    ''' <param name="oAppOption">アプリケーションオプションクラス</param>
    ''' <returns>変換先ユーザー情報コレクション</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As ObjV53.CUserInfoCollection, ByVal oAppOption As CAppOption) As ObjV20.CUserInfoCollection

        'v3.0を経由してv2.3に変換
        Dim oWork As ObjV23.CUserInfoCollection = ConvV30toV23.CUser.CreateCollection(ConvV53toV30.CUser.CreateCollection(sourceList, oAppOption))

        ' The options object is used only while the v5.3 list becomes v3.0. The later hops are
        ' called without it, so whatever it changes is already settled in the v3.0 collection they
        ' read.
        Return ConvV23toV20.CUser.CreateCollection(oWork)

    End Function

    ''' <summary>
    ''' v5.3データをv2.0に変換する
    ''' </summary>
    ''' <param name="sourceList">変換元ユーザー情報コレクション</param>
    ''' <param name="destList">変換先ユーザー情報リストコレクション</param>
    ''' <param name="intStartIndex">追加開始位置</param>
    ''' <param name="oAppOption">アプリケーションオプションクラス</param>
    ''' <returns>移動数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As ObjV53.CUserInfoCollection _
                                                  , ByRef destList As ObjV20.CUserInfoCollection _
                                                  , ByVal intStartIndex As Integer _
                                                  , ByVal oAppOption As CAppOption) As Integer
        'v3.0を経由してv2.3に変換
        Dim oWork As ObjV23.CUserInfoCollection = ConvV30toV23.CUser.CreateCollection(ConvV53toV30.CUser.CreateCollection(sourceList, oAppOption))

        ' This runs the same two hops as CreateCollection, then moves the v2.3 users into destList
        ' starting at intStartIndex. destList is passed on ByRef, and the Integer returned is the
        ' count from the v2.3-to-v2.0 MoveCollection.
        Return ConvV23toV20.CUser.MoveCollection(oWork, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' v5.3の項目をv2.0に変換する
    ''' </summary>
    ''' <param name="source">v5.3データ</param>
    ''' <param name="dest">v2.0データ</param>
    ''' <param name="oAppOption">アプリケーションオプションクラス</param>
    ''' <returns>v2.0データ</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As ObjV53.CUserInfo _
                                               , ByVal dest As ObjV20.CUserInfo _
                                               , ByVal oAppOption As CAppOption) As ObjV20.CUserInfo

        'v3.0を経由してv2.3に変換
        Dim oWork As ObjV23.CUserInfo = ConvV30toV23.CUser.ConvertItem(ConvV53toV30.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

        'v2.0に変換
        Return ConvV23toV20.CUser.ConvertItem(oWork, dest)

    End Function

    ''' <summary>
    ''' 認証ユーザー設定v5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">認証ユーザー設定ソース</param>
    ''' <param name="dest">変換先認証ユーザー設定</param>
    ''' <param name="oAppOption">アプリケーションオプションクラス</param>
    ''' <returns>認証ユーザー設定</returns>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As ObjV53.Parameter.CAuthUserSetting _
                                                        , ByRef dest As ObjV20.Parameter.CAuthUserSetting _
                                                        , ByVal oAppOption As CAppOption) As ObjV20.Parameter.CAuthUserSetting

        'v5.3変換元
        Dim oSource As ObjV53.Parameter.CAuthUserSetting = source

        'v2.3データ
        Dim oWork As ObjV23.Parameter.CAuthUserSetting

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CAuthUserSetting = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.Parameter.CAuthUserSetting = ConvV53toV30.CUser.ConvertAuthUserSetting(oSource, oWorkDest, oAppOption)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.Parameter.CAuthUserSetting = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CUser.ConvertAuthUserSetting(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CUser.ConvertAuthUserSetting(oWork, dest)

    End Function

    ''' <summary>
    ''' 型別カウンタv5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元型別カウンタ</param>
    ''' <param name="dest">変換先型別カウンタ</param>
    ''' <returns>変換先型別カウンタ</returns>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As ObjV53.Parameter.CTypeCounter _
                                                        , ByRef dest As ObjV20.Parameter.CTypeCounter) As ObjV20.Parameter.CTypeCounter

        'v5.3変換元
        Dim oSource As ObjV53.Parameter.CTypeCounter = source

        'v2.3データ
        Dim oWork As ObjV23.Parameter.CTypeCounter

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CTypeCounter = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.Parameter.CTypeCounter = ConvV53toV30.CUser.ConvertTypeCounter(oSource, oWorkDest)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.Parameter.CTypeCounter = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CUser.ConvertTypeCounter(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CUser.ConvertTypeCounter(oWork, dest)

    End Function

    ''' <summary>
    ''' サイズ別カウンタv5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元サイズ別カウンタ</param>
    ''' <param name="dest">変換先サイズ別カウンタ</param>
    ''' <returns>変換先サイズ別カウンタ</returns>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As ObjV53.Parameter.CSizeCounter _
                                                        , ByRef dest As ObjV20.Parameter.CSizeCounter) As ObjV20.Parameter.CSizeCounter

        'v5.3変換元
        Dim oSource As ObjV53.Parameter.CSizeCounter = source

        'v2.3データ
        Dim oWork As ObjV23.Parameter.CSizeCounter

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CSizeCounter = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.Parameter.CSizeCounter = ConvV53toV30.CUser.ConvertSizeCounter(oSource, oWorkDest)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.Parameter.CSizeCounter = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CUser.ConvertSizeCounter(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CUser.ConvertSizeCounter(oWork, dest)
    End Function
End Class
End Namespace
