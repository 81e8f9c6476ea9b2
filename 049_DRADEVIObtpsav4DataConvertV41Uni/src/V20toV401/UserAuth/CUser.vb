' Converts user authentication user information from v2 to v4.01. This covers whole collections,
' moving a converted collection into an existing one, single users, and the auth user setting,
' type-counter and size-counter parameters. Each method is a one-line hand-off to the same-named
' method of the V20toV401 CUser converter in the DataConvertV401 library, where the conversion
' itself happens. No state is held, so methods can be called in any order, and exceptions from the
' library are not caught here.
Option Explicit On
Option Strict On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dos401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports dos40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports dos23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports dos30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports dco401 = DRADEVIO.bt.psa.v4.DataConvertV401

Namespace V20toV401.UserAuth
    ''' <summary>
    ''' ユーザー認証>認証設定インタフェース
    ''' </summary>
    ''' <remarks>なし</remarks>
    Public Class CUser
        ''' <summary>
        ''' データ変換を行うメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元対象</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As dos20.Device.UserAuth.CUserInfoCollection) As dos401.Device.UserAuth.CUserInfoCollection

            ' The library's collection is returned unchanged. Empty or Nothing input is handled
            ' there, not here.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' コレクションの移動を行うメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">操作行の開始位置</param>
        ''' <returns>戻り値</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As dos20.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As dos401.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is taken ByRef and forwarded. intStartIndex and the Integer result pass
            ' through untouched, with their meaning set by the library.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 一件のみ変換を行う為のメソッド
        ''' </summary>
        ''' <param name="source">変換元対象データ</param>
        ''' <param name="dest">返還先対象データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As dos20.Device.UserAuth.CUserInfo, _
                                            ByVal dest As dos401.Device.UserAuth.CUserInfo) As dos401.Device.UserAuth.CUserInfo

            ' dest is ByVal, so the caller's variable cannot be replaced through this call. Rely
            ' on the returned object rather than on dest.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' データ変換を行うメソッド
        ''' </summary>
        ''' <param name="source">変換元対象</param>
        ''' <param name="dest">変換先対象</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As dos20.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As dos401.Device.UserAuth.Parameter.CAuthUserSetting) _
                       As dos401.Device.UserAuth.Parameter.CAuthUserSetting

            ' Auth user settings go straight to the library together with the caller's ByRef dest.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' データ変換を行うメソッド
        ''' </summary>
        ''' <param name="source">変換元対象</param>
        ''' <param name="dest">変換先対象</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As dos20.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As dos401.Device.UserAuth.Parameter.CTypeCounter) _
                       As dos401.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters here go through the library's CUser method, while CTrack sends the
            ' same types through CTrack's method. The two wrappers are therefore not
            ' interchangeable unless the library treats both alike.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' データ変換を行うメソッド
        ''' </summary>
        ''' <param name="source">変換元対象</param>
        ''' <param name="dest">変換先対象</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As dos20.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As dos401.Device.UserAuth.Parameter.CSizeCounter) _
                       As dos401.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same CUser path as type counters, with source and the ByRef
            ' dest passed unchanged.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function


    End Class
End Namespace
