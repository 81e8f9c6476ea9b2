' Converts V23 user-authentication data to V41: authentication settings, Active Directory domain
' information, CTrack records with their settings and counters, and CUser records with their
' settings and counters. Every method is a one-line pass-through to the class and method of the
' same name under KoConv41 UnityToUnity V23toV41 UserAuth, so the conversion rules, collection
' handling and behavior on Nothing belong to that library. No state is kept between calls, and the
' methods may be called in any order. Item methods forward a V41 destination and return the
' library's object. Collection methods either build a new V41 collection, or pass a destination
' list and a start index and return the library's count.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoObj41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KoConv41 = DRADEVIO.bt.psa.v4.DataConvertV41

Namespace V23toV41.UserAuth
    ''' <summary>
    ''' 名称：機器設定ユーザー認証変換クラス<br/>
    ''' 機能：機器設定ユーザー認証に関する変換を行う<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 機能：認証機能項目DeviceV23から DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>ユーザー認証設定変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.UserAuth.CAuthSetting _
                                         , ByRef dest As KoObj41.Device.UserAuth.CAuthSetting _
                               ) As KoObj41.Device.UserAuth.CAuthSetting
            ' Source and dest go to the library unchanged; nothing is checked or defaulted here,
            ' so a Nothing source or dest reaches the library as it is.
            Dim destV41 As KoObj41.Device.UserAuth.CAuthSetting = KoConv41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
            ' Return the library's result rather than dest, because nothing here makes sure the
            ' two are the same object.
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：ActiveDirectoryドメイン情報項目DeviceV23から DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>ActiveDirectoryドメイン情報変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As KoObj23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         , ByRef dest As KoObj41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                               ) As KoObj41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Active Directory domain information follows the same single-call pattern as the
            ' authentication setting above.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = KoConv41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
            ' Callers should take this return value; the wrapper makes no copy of its own.
            Return destV41
        End Function
    End Class

    ''' <summary>
    ''' 名称：部門管理変換クラス<br/>
    ''' 機能：部門管理情報に関する変換を行う<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' 機能：部門情報集合DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先(DeviceV41のコレクション)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As KoObj23.Device.UserAuth.CTrackInfoCollection) As KoObj41.Device.UserAuth.CTrackInfoCollection
            ' The V41 collection is built entirely by the library from sourceList, and no
            ' destination is supplied.
            Dim dest As KoObj41.Device.UserAuth.CTrackInfoCollection = KoConv41.UnityToUnity.V23toV41.UserAuth.CTrack.CreateCollection(sourceList)
            ' Returned as received, so an empty or Nothing result from the library passes through
            ' unchanged.
            Return dest
        End Function

        ''' <summary>
        ''' 機能：部門情報集合DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先(DeviceV41のコレクション)</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換したデータ件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As KoObj23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As KoObj41.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' intStartIndex is forwarded untouched; any range checking happens in the library, not
            ' here.
            Dim lngTemp As Integer = KoConv41.UnityToUnity.V23toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            ' The Integer count comes straight from the library and is the only result apart from
            ' any change made to destList.
            Return lngTemp
        End Function

        ''' <summary>
        ''' 機能：部門情報項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.UserAuth.CTrackInfo _
                                         , ByVal dest As KoObj41.Device.UserAuth.CTrackInfo _
                               ) As KoObj41.Device.UserAuth.CTrackInfo
            ' Unlike the setting and counter methods, dest is taken ByVal here, so the caller's
            ' own variable can never be reassigned through this call; only the returned object
            ' reflects a replacement.
            Dim destV41 As KoObj41.Device.UserAuth.CTrackInfo = KoConv41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertItem(source, dest)
            ' Return the converted CTrack item exactly as the library produced it.
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：部門設定項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As KoObj23.Device.UserAuth.Parameter.CTrackSetting _
                                                 , ByRef dest As KoObj41.Device.UserAuth.Parameter.CTrackSetting _
                               ) As KoObj41.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings use the V41 Parameter types, and source and dest are forwarded
            ' without checks.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CTrackSetting = KoConv41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            ' Nothing is added to the result after the library call.
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：種類別カウンタ項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As KoObj23.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As KoObj41.Device.UserAuth.Parameter.CTypeCounter _
                               ) As KoObj41.Device.UserAuth.Parameter.CTypeCounter
            ' This calls the CTrack version of ConvertTypeCounter, not the CUser one, even though
            ' both take the same Parameter.CTypeCounter types.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CTypeCounter = KoConv41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：サイズ別カウンタ項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As KoObj23.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As KoObj41.Device.UserAuth.Parameter.CSizeCounter _
                               ) As KoObj41.Device.UserAuth.Parameter.CSizeCounter
            ' Also routed through the CTrack library class; swapping in the CUser method would
            ' still compile because the signatures match, so the class name is the only guard.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CSizeCounter = KoConv41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return destV41
        End Function
    End Class

    ''' <summary>
    ''' 名称：ユーザー情報変換クラス<br/>
    ''' 機能：ユーザー情報に関する変換を行う<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' 機能：ユーザー情報集合DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先(DeviceV41のコレクション)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As KoObj23.Device.UserAuth.CUserInfoCollection) As KoObj41.Device.UserAuth.CUserInfoCollection
            ' User records go through the CUser library class, and a new V41 collection is built
            ' from sourceList alone.
            Dim dest As KoObj41.Device.UserAuth.CUserInfoCollection = KoConv41.UnityToUnity.V23toV41.UserAuth.CUser.CreateCollection(sourceList)
            Return dest
        End Function

        ''' <summary>
        ''' 機能：ユーザー情報集合DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先(DeviceV41のコレクション)</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換したデータ件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As KoObj23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As KoObj41.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Same contract as the CTrack version: destList and intStartIndex are forwarded, and
            ' the library's count is returned.
            Dim lngTemp As Integer = KoConv41.UnityToUnity.V23toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            ' Returned unchanged; this method keeps no running total across calls.
            Return lngTemp
        End Function

        ''' <summary>
        ''' 機能：ユーザー情報項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.UserAuth.CUserInfo _
                                         , ByVal dest As KoObj41.Device.UserAuth.CUserInfo _
                               ) As KoObj41.Device.UserAuth.CUserInfo
            ' As in CTrack.ConvertItem, dest is ByVal, so only the returned object carries the
            ' converted user.
            Dim destV41 As KoObj41.Device.UserAuth.CUserInfo = KoConv41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertItem(source, dest)
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：認証ユーザー設定項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As KoObj23.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As KoObj41.Device.UserAuth.Parameter.CAuthUserSetting _
                               ) As KoObj41.Device.UserAuth.Parameter.CAuthUserSetting
            ' Authentication user settings exist only in the CUser group; CTrack has no
            ' counterpart for them.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CAuthUserSetting = KoConv41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：種類別カウンタ項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As KoObj23.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As KoObj41.Device.UserAuth.Parameter.CTypeCounter _
                               ) As KoObj41.Device.UserAuth.Parameter.CTypeCounter
            ' Same parameter types as CTrack.ConvertTypeCounter, but routed to the CUser library
            ' method.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CTypeCounter = KoConv41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
            Return destV41
        End Function

        ''' <summary>
        ''' 機能：サイズ別カウンタ項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As KoObj23.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As KoObj41.Device.UserAuth.Parameter.CSizeCounter _
                               ) As KoObj41.Device.UserAuth.Parameter.CSizeCounter
            ' Routed to CUser in the library, matching the class this wrapper belongs to.
            Dim destV41 As KoObj41.Device.UserAuth.Parameter.CSizeCounter = KoConv41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
            ' Returns the library's object; dest is not looked at after the call.
            Return destV41
        End Function
    End Class
End Namespace
