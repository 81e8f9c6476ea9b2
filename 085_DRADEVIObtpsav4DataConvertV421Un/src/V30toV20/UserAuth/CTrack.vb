' Converts track-info collections, single track-info items, track settings and type and size
' counters from version 3.0 to version 2.0. Every method runs two stages. V30toV23.UserAuth.CTrack
' produces a version 2.3 object, and V23toV20.UserAuth.CTrack turns it into the version 2.0
' result. The intermediate object is local to each call, and the methods share no state.
Imports AuthConfig20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports AuthConfig23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth


Namespace V30toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Both stages produce collections. The version 2.3 collection from the first stage is only
        ''' input to the second, and the second stage's result is returned directly.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim V323 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            V323 = V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return V23toV20.UserAuth.CTrack.CreateCollection(V323)
        End Function


        ''' <summary>
        ''' The first stage uses CreateCollection rather than a move, so the whole source list is
        ''' converted into a version 2.3 collection. intStartIndex applies only in the second stage,
        ''' where items go into destList from that index. destList is ByRef, so a replacement
        ''' collection reaches the caller. The integer returned is the second stage's, unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim V323 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            V323 = V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return V23toV20.UserAuth.CTrack.MoveCollection(V323, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Here dest is ByVal, unlike the setting and counter methods. If the second stage replaces
        ''' it, the caller's variable keeps the old reference, so callers should use the return
        ''' value. The first stage is given Nothing, so no caller-supplied version 2.3 object takes
        ''' part.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Dim V323 As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            V323 = V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return V23toV20.UserAuth.CTrack.ConvertItem(V323, dest)
        End Function

        '-------------------------------------------------------------------------------
        '	機能：	データオブジェクトバージョン3.0からデータオブジェクトバージョン2.0へ変換する
        '	引数：	IN:		source		: カウンタ管理設定オブジェクト
        '           IN/OUT: dest     :変換先（データオブジェクトバージョン２.0）
        '	戻値：	カウンタ管理設定オブジェクト（データオブジェクトバージョン2.0）[変換後]
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' This starts as Nothing. The value used afterwards is whatever the first stage
            ' returns.
            Dim V323Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            V323Dest = V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, V323Dest)
            ' dest is passed through as given, Nothing included. Nothing is allocated in this
            ' class.
            Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(V323Dest, dest)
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
            ' This uses the same two-stage order as ConvertTrackSetting, with the type counter
            ' conversion of each stage.
            V323Dest = V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, V323Dest)
            Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(V323Dest, dest)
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
            ' For the size counter, the version 2.3 object exists only between the two calls and
            ' is never exposed to the caller.
            V323Dest = V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, V323Dest)
            Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(V323Dest, dest)
        End Function
    End Class
End Namespace
