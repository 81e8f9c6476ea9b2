' Converts authenticated-user data from version 3.0 to version 2.0: user-info collections, single
' user-info items, user settings and type and size counters. Each method first calls
' V30toV23.UserAuth.CUser to get a version 2.3 object, then passes that object to
' V23toV20.UserAuth.CUser, whose result is returned. Nothing is stored between calls, and the
' methods are independent of one another.
Imports AuthConfig23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports AuthConfig20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter


Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth


Namespace V30toV20.UserAuth
    Public Class CUser
        ''' <summary>
        ''' This is a straight chain of the two CreateCollection stages. The version 2.3 collection
        ''' is not kept after the second call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim V323 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            V323 = V30toV23.UserAuth.CUser.CreateCollection(sourceList)

            Return V23toV20.UserAuth.CUser.CreateCollection(V323)
        End Function


        ''' <summary>
        ''' The whole source list is first rebuilt as a version 2.3 collection with
        ''' CreateCollection. Only then does the second stage move it into destList, starting at
        ''' intStartIndex. destList is ByRef, so a collection assigned in that stage is seen by the
        ''' caller, and the integer result comes back unchanged from that stage.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim V323 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            V323 = V30toV23.UserAuth.CUser.CreateCollection(sourceList)

            Return V23toV20.UserAuth.CUser.MoveCollection(V323, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' dest is ByVal, so reassigning it inside the second stage cannot change the caller's
        ''' variable. The returned object is the one to use. The first stage receives Nothing
        ''' instead of a caller-supplied version 2.3 object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                              ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
            Dim V323 As v2.DataObjectV23.Device.UserAuth.CUserInfo
            V323 = V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)

            Return V23toV20.UserAuth.CUser.ConvertItem(V323, dest)
        End Function

        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0からデータオブジェクトバージョン2.0へ変換する
        '	引数：	IN:		source		: 認証ユーザー設定オブジェクト
        '           IN/OUT: dest     :変換先（データオブジェクトバージョン２.0）
        '	戻値：	認証ユーザー設定オブジェクト（データオブジェクトバージョン2.0）[変換後]
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                 ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                 As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' V323Dest starts as Nothing and is replaced by the first stage's return value before
            ' the second stage runs.
            Dim V323Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            V323Dest = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, V323Dest)
            ' dest is forwarded as given and is not allocated here. Because it is ByRef, an
            ' instance assigned downstream reaches the caller.
            Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V323Dest, dest)
        End Function
        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0データオブジェクトバージョン2.0へ変換する
        '	引数：	IN:		source		: 種別毎カウンタのオブジェクト
        '           IN/OUT: dest     :変換先（データオブジェクトバージョン２.0）
        '	戻値：	種別毎カウンタのオブジェクト(データオブジェクトバージョン2.0）[変換後]
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                        As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim V323Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The type counter goes through the same two steps, version 3.0 to 2.3 and then 2.3 to
            ' 2.0, in that order.
            V323Dest = V30toV23.UserAuth.CUser.ConvertTypeCounter(source, V323Dest)
            Return V23toV20.UserAuth.CUser.ConvertTypeCounter(V323Dest, dest)
        End Function

        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0データオブジェクトバージョン2.0へ変換する
        '	引数：	IN:		source		: サイズカウンタのオブジェクト
        '           IN/OUT: dest     :変換先（データオブジェクトバージョン２.0）
        '	戻値：	サイズカウンタのオブジェクト(データオブジェクトバージョン2.0）[変換後]
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                         ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                         As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim V323Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The size counter follows the same two-step order. The intermediate version 2.3
            ' counter is local to this call.
            V323Dest = V30toV23.UserAuth.CUser.ConvertSizeCounter(source, V323Dest)
            Return V23toV20.UserAuth.CUser.ConvertSizeCounter(V323Dest, dest)
        End Function
    End Class
End Namespace
