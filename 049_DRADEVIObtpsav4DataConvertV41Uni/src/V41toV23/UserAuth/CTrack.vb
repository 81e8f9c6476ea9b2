' Converts tally-counter (track) data from 4.1 to 2.3 by routing every call through the 3.0 model.
' Each method passes the result of the matching 4.1-to-3.0 converter straight into the 3.0-to-2.3
' converter and returns what that gives back. Collections, single items and the track, type and
' size counter settings all follow this two-stage pattern, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CUserAuth41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports CUserAuth41Param = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports CUserAuth23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports CUserAuth23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CConv41to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth
Imports CConv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V41toV23.UserAuth
    ''' <summary>
    ''' 集計カウンター情報転送
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 集計カウンター情報コレクション
        ''' </summary>
        ''' <param name="sourceList">転送元 集計カウンターコレクション</param>
        ''' <returns>転送結果</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserAuth41.CTrackInfoCollection) As CUserAuth23.CTrackInfoCollection
            ' The whole 4.1 collection is first turned into a new 3.0 collection, and the returned
            ' 2.3 collection is then built from that.
            Return CConv30to23.CTrack.CreateCollection(CConv41to30.CTrack.CreateCollection(sourceList))
        End Function

        ' 集計カウンター設定(データ移行専用)
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserAuth41.CTrackInfoCollection _
                                                  , ByRef destList As CUserAuth23.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first stage uses CreateCollection rather than a move, so it builds a full 3.0
            ' collection. Only the second stage writes into destList starting at intStartIndex,
            ' and its Integer result is returned unchanged.
            Return CConv30to23.CTrack.MoveCollection(CConv41to30.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 集計カウンター情報
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As CUserAuth41.CTrackInfo, ByVal dest As CUserAuth23.CTrackInfo) As CUserAuth23.CTrackInfo
            ' Nothing is the 3.0 destination, so the caller's dest reaches only the 3.0-to-2.3
            ' step.
            Return CConv30to23.CTrack.ConvertItem(CConv41to30.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' トラック　カウント設定
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As CUserAuth41Param.CTrackSetting _
                                                      , ByRef dest As CUserAuth23Param.CTrackSetting) As CUserAuth23Param.CTrackSetting
            ' The 3.0 track setting built here is a temporary that is dropped once the 2.3 result
            ' is returned.
            Return CConv30to23.CTrack.ConvertTrackSetting(CConv41to30.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' タイプ別トラック　カウント設定
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CUserAuth41Param.CTypeCounter _
                                                     , ByRef dest As CUserAuth23Param.CTypeCounter) As CUserAuth23Param.CTypeCounter
            ' The per-type counter follows the same chain: a 3.0 counter is built with no
            ' destination and then written into dest.
            Return CConv30to23.CTrack.ConvertTypeCounter(CConv41to30.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' サイズ別トラック　カウント設定
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CUserAuth41Param.CSizeCounter _
                                                     , ByRef dest As CUserAuth23Param.CSizeCounter) As CUserAuth23Param.CSizeCounter
            ' The size counter goes from 4.1 to 3.0 to 2.3 like the type counter, and dest is used
            ' only by the second stage.
            Return CConv30to23.CTrack.ConvertSizeCounter(CConv41to30.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
