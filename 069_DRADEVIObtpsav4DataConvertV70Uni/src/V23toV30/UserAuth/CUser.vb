' Converts v2.3 user data to v3.0: user info collections, a single user info, the device
' authentication user setting, and the type and paper-size counters. Each method forwards its
' arguments unchanged to the same-named shared method of the bt.psa.v3 V23toV30 UserAuth CUser
' class, so validation and empty-input handling happen there. CreateCollection returns a fresh
' collection, MoveCollection fills a collection the caller already owns from a start index, and
' ConvertItem handles one user. Nothing is stored between calls.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth


    ''' <summary>
    ''' ユーザ情報コレクションの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' ユーザ情報コレクションの作成の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The bt.psa.v3 prefix makes this bind to the other library's CUser; without it the
            ' name would resolve to this same method and recurse.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' ユーザ情報コレクションの移送の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">追加開始インデックス番号</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                        ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so if the callee replaces the collection the caller sees the new
            ' one. The Integer result is passed back untouched from the delegated MoveCollection.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' ユーザ情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' dest is ByVal, so only changes made inside the passed object reach the caller, never
            ' a new object assigned to dest.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 機器の認証ユーザ情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' The authentication user setting and the ByRef dest go to the delegated
            ' ConvertAuthUserSetting unchanged.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' カウンター情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter


            ' Counters on the user path go through CUser, while CTrack routes the same types
            ' through its own class, so choose the wrapper that matches where the data comes from.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function


        ''' <summary>
        ''' 用紙サイズカウンタの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Paper-size counters follow the same pass-through, with dest ByRef.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
