' Converts user data from V50 to V20: user info collections, single user items, user
' authentication settings, and type and size counter settings. Each method chains the V50-to-V30,
' V30-to-V23 and V23-to-V20 converters, and only the last hop receives the caller's dest, destList
' or start index. Where a method takes a CAppOption, it goes only to the V50-to-V30 hop; the
' counter converters take none. MoveCollection reconverts sourceList itself through the two
' CreateCollection hops instead of reusing a collection made earlier.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
''' <summary>
''' CUserクラス
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' コレクション作成（最初に必ず呼ぶ）
    ''' </summary>
    ''' <param name="sourceList">変換前　CUserInfoCollection</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

        ' oAppOption is handed only to the V50-to-V30 collection conversion, and the V30-to-V23
        ' and V23-to-V20 hops take the list alone.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        ' The V23 collection is the only input to the final conversion, so anything the earlier
        ' hops leave out is absent from the V20 result.
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(resultV23)

        Return resultV20

    End Function

    ''' <summary>
    ''' 変換処理（一括）
    ''' </summary>
    ''' <param name="sourceList">検索結果　CUserInfoCollection</param>
    ''' <param name="destList">変換結果 CUserInfoCollection</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>int 終了インデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        ' Every call reconverts the entire sourceList. If a different oAppOption is passed here
        ' than was passed to CreateCollection, the first hop may produce different data for the
        ' same users.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

        ' intStartIndex and destList go only to the V23-to-V20 MoveCollection, which decides the
        ' returned end index. Changes to destList reach the caller only as far as that method's
        ' parameters allow.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(resultV23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ユーザー 変換処理 
    ''' </summary>
    ''' <param name="source">変換元 ユーザー情報</param>
    ''' <param name="dest">変換先 ユーザー情報</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

        ' Nothing is passed as the destination to both intermediate hops, so each returns its own
        ' object, and oAppOption again shapes only the first hop.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

        ' dest is ByVal, so the caller's reference cannot be replaced here. Whether a Nothing dest
        ' is handled at all is up to the V23-to-V20 converter.
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(resultV23, dest)

        Return resultV20

    End Function

    ''' <summary>
    ''' ユーザー認証設定 変換処理 
    ''' </summary>
    ''' <param name="source">変換元 CAuthUserSetting</param>
    ''' <param name="dest">変換先 CAuthUserSetting</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' Only this hop sees oAppOption, and resultV23 and resultV20 are built from resultV30
        ' without it.
        resultV30 = V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, resultV30, oAppOption)
        resultV23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(resultV30, resultV23)
        ' dest is ByRef but is passed on without a Nothing check; no new object is created here as
        ' the weekly timer converter does.
        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(resultV23, dest)
        Return resultV20
    End Function

    ''' <summary>
    ''' タイプ別カウンタ取得設定 変換処理 
    ''' </summary>
    ''' <param name="source">変換元 CTypeCounter</param>
    ''' <param name="dest">変換先 CTypeCounter</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = Nothing

        ' Counter settings take no CAppOption, so this chain depends only on source and dest.
        resultV30 = V50toV30.UserAuth.CUser.ConvertTypeCounter(source, resultV30)
        resultV23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(resultV30, resultV23)

        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(resultV23, dest)

        Return resultV20

    End Function

    ''' <summary>
    ''' サイズ別カウンタ取得設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元 CSizeCounter</param>
    ''' <param name="dest">変換先 CSizeCounter</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = Nothing

        resultV30 = V50toV30.UserAuth.CUser.ConvertSizeCounter(source, resultV30)
        ' This has the same shape as ConvertTypeCounter. The hops cannot be reordered, because
        ' each one consumes the type produced by the previous hop.
        resultV23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(resultV30, resultV23)

        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(resultV23, dest)

        Return resultV20

    End Function

End Class
End Namespace
