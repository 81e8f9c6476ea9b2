' Converts user information from 4.1 to 2.3 in two stages through the 3.0 model. Each method hands
' the output of the 4.1-to-3.0 user converter to the matching 3.0-to-2.3 converter. This covers
' user collections, a migration-only move into an existing collection, single users, default
' authentication user settings, and the per-type and per-size usage-limit counters. The 3.0
' objects built along the way live only for one call.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CUserAuth41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports CUserAuth41Param = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports CUserAuth23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports CUserAuth23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CConv41to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth
Imports CConv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V41toV23.UserAuth
    ''' <summary>
    ''' ユーザー情報転送
    ''' </summary>
    Public Class CUser

        ' ユーザー情報コレクション
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserAuth41.CUserInfoCollection) As CUserAuth23.CUserInfoCollection

            ' The 4.1 collection is turned as a whole into a new 3.0 collection, and the 2.3
            ' collection is built from that.
            Return CConv30to23.CUser.CreateCollection(CConv41to30.CUser.CreateCollection(sourceList))

        End Function

        ' ユーザー情報設定(データ移行専用)
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserAuth41.CUserInfoCollection _
                                                  , ByRef destList As CUserAuth23.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The 4.1 side is always fully converted first. destList and intStartIndex are used
            ' only by the 3.0-to-2.3 move, and the Integer it returns is passed back as is.
            Return CConv30to23.CUser.MoveCollection(CConv41to30.CUser.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As CUserAuth41.CUserInfo, ByVal dest As CUserAuth23.CUserInfo) As CUserAuth23.CUserInfo
            ' Nothing is the 3.0 destination, so the caller's dest matters only in the second
            ' stage.
            Return CConv30to23.CUser.ConvertItem(CConv41to30.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' デフォルト認証ユーザー設定
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As CUserAuth41Param.CAuthUserSetting _
                                                         , ByRef dest As CUserAuth23Param.CAuthUserSetting) As CUserAuth23Param.CAuthUserSetting
            ' The default authentication user setting takes the same path, and its 3.0
            ' intermediate is discarded after the call.
            Return CConv30to23.CUser.ConvertAuthUserSetting(CConv41to30.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' タイプ別利用制限カウント設定
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CUserAuth41Param.CTypeCounter _
                                                       , ByRef dest As CUserAuth23Param.CTypeCounter) As CUserAuth23Param.CTypeCounter
            ' The per-type and per-size usage-limit counters go through the user converters, not
            ' the CTrack ones, even though the counter types share names.
            Return CConv30to23.CUser.ConvertTypeCounter(CConv41to30.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' サイズ別利用制限カウント設定
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CUserAuth41Param.CSizeCounter _
                                                       , ByRef dest As CUserAuth23Param.CSizeCounter) As CUserAuth23Param.CSizeCounter
            Return CConv30to23.CUser.ConvertSizeCounter(CConv41to30.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
