' Converts V53 account-track data (track collections, single track entries, track settings and the
' per-function and per-paper-size counters) into V23 objects by chaining two converters. Every
' method turns the V53 input into a V30 intermediate with V53toV30.UserAuth.CTrack, then gives
' that intermediate to the matching V30toV23.UserAuth.CTrack method and returns its result
' unchanged. The class holds no fields, so nothing is kept between calls and the methods can be
' called in any order.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.Library
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.UserAuth
''' <summary>
''' アカウントトラック設定のコンバートクラス
''' </summary>
Public Class CTrack
#Region "CreateCollection"

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) _
                            As DataObjectV23.Device.UserAuth.CTrackInfoCollection

        Dim destV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(destV30)

    End Function

#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' The move goes through a full conversion first: the whole V53 list is rebuilt as a new V30
    ''' collection. Only that collection, destList and intStartIndex reach the V30toV23 move, and
    ''' its Integer result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) _
                            As Integer

        Dim objSourceListV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(objSourceListV30, destList, intStartIndex)

    End Function

#End Region

#Region "ConvertItem"

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) _
                            As DataObjectV23.Device.UserAuth.CTrackInfo

        ' Nothing is passed as the V30 target, so the intermediate is whatever the first hop
        ' returns. Because dest is ByVal here, a new object assigned to it further down does not
        ' reach the caller's variable; use the return value.
        Dim destV30 As DataObjectV30.Device.UserAuth.CTrackInfo = V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(destV30, dest)

    End Function

#End Region


    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) _
                            As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

        ' destV30 starts as Nothing and is replaced by the first hop's return value; the counter
        ' converters below use the same two-hop pattern.
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        destV30 = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, destV30)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(destV30, dest)

    End Function

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' カラー・モノクロページ数（機能ごとカウンタ）変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                            As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The V30 intermediate comes from the track converter's counter method, not from the user
        ' converter's.
        destV30 = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, destV30)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(destV30, dest)

    End Function

#End Region


#Region "ConvertSizeCounter"
    ''' <summary>
    ''' 用紙サイズ別カウンタ変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                            As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        destV30 = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, destV30)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(destV30, dest)

    End Function

#End Region

End Class
End Namespace
