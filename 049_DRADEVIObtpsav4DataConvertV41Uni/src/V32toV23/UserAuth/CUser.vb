' Converts V32 user information to V23 form: user lists and items, local-auth user settings, and
' type and size counters. Every method passes its V32 input to the UnityToUnity.V32toV30 CUser
' converter. It then gives that V30 result to the matching UnityToUnity.V30toV23 CUser method and
' returns its result unchanged. Nothing is mapped or stored here, so a change in how a user field
' converts belongs in one of those converters.
Namespace V32toV23.UserAuth
    ''' <summary>
    ''' ユーザー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報リストを作る
        ''' </summary>
        ''' <param name="sourceList">変換元のユーザー情報リスト</param>
        ''' <returns>ユーザー情報リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' The full V32 user list becomes a V30 collection first, and the V23 list is built
            ' from that collection.
            Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(objV30List)

        End Function

        ''' <summary>
        ''' ユーザー情報リスト（source）の各アイテムをユーザー情報リスト（dest）に移し替える
        ''' </summary>
        ''' <param name="sourceList">移し替え元のユーザー情報リスト</param>
        ''' <param name="destList">移し替え先のユーザー情報リスト</param>
        ''' <param name="intStartIndex">移し替える開始インデックス（目的リスト側）</param>
        ''' <returns>移し替え完了後の移し替え先最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' The first hop is CreateCollection, not a move, so only the second hop writes into
            ' destList.
            Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' destList and intStartIndex go to the V30-to-V23 MoveCollection unchanged, and the
            ' final destination index it reports is returned as is.
            Return UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(objV30List, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報クラスのインスタンスを変換する
        ''' </summary>
        ''' <param name="source">変換元のユーザー情報</param>
        ''' <param name="dest">変換先のユーザー情報</param>
        ''' <returns>変換先のユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Passing Nothing keeps caller objects out of the first hop, and the V30 user exists
            ' only as input to the second.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' Because dest is ByVal, a replacement object made by the second hop never reaches the
            ' caller's variable, so rely on the returned user.
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(objV30, dest)

        End Function

        ''' <summary>
        ''' ユーザー認証設定用パラメータをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' Local-auth user settings use the same two hops, with no destination object for the
            ' intermediate V30 setting.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' Because dest is ByRef it is handed on by reference, so a reassignment by the
            ' V30-to-V23 ConvertAuthUserSetting can reach the caller if that method's parameter is
            ' ByRef as well.
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)

        End Function

        ''' <summary>
        ''' TypeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' These counters go through the CUser converters, while CTrack converts the same V32
            ' counter types through the CTrack ones.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objV30, dest)

        End Function

        ''' <summary>
        ''' SizeCounterのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters repeat the type-counter route through the CUser converters.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objV30, dest)

        End Function

    End Class

End Namespace
