Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports fromV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V322toV23.UserAuth
''' <summary>
''' Converts tracking info, track settings and type and size counters from V322 to V23. Each one
''' goes through the V40 model so the existing converters are reused.
''' </summary>
Public Class CTrack

#Region "TrackInfo"
    ''' <summary>
    ''' ソースの CTrackInfoCollection を Dest の CTrackInfoCollection にコンバートします.
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <history>2010/09/10 V22移行対応</history>
    Public Shared Function CreateCollection(ByVal sourceList As fromV322.Device.UserAuth.CTrackInfoCollection) As fromV22.Device.UserAuth.CTrackInfoCollection
        ' The order is fixed because the V40-to-V23 converter accepts only V40 objects.
        Dim mid As fromV40.Device.UserAuth.CTrackInfoCollection = V322toV40.UserAuth.CTrack.CreateCollection(sourceList)
        Return V40toV23.UserAuth.CTrack.CreateCollection(mid)
    End Function

    ''' <summary>
    ''' ソースの CTrackInfoCollection を Dest の CTrackInfoCollection にコンバートします.(上書き)
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <returns>追加した件数</returns>
    ''' <history>2010/09/10 V22移行対応</history>
    Public Shared Function MoveCollection(ByVal sourceList As fromV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As fromV22.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The V40 list is always built with CreateCollection, so intStartIndex applies only to the
        ' V23 destList. The count from the final step is passed through unchanged.
        Dim mid As fromV40.Device.UserAuth.CTrackInfoCollection = V322toV40.UserAuth.CTrack.CreateCollection(sourceList)
        Return V40toV23.UserAuth.CTrack.MoveCollection(mid, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ソースの CTrackInfo を Dest の CTrackInfo にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <history>2010/09/10 V22移行対応</history>
    Public Shared Function ConvertItem(ByVal source As fromV322.Device.UserAuth.CTrackInfo, ByVal dest As fromV22.Device.UserAuth.CTrackInfo) As fromV22.Device.UserAuth.CTrackInfo
        ' Unlike the other methods here, dest is ByVal. If the final step makes a new object, the
        ' caller's variable does not see it, so the return value must be used.
        Dim mid As fromV40.Device.UserAuth.CTrackInfo = V322toV40.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return V40toV23.UserAuth.CTrack.ConvertItem(mid, dest)
    End Function
#End Region
#Region "TrackSetting"

    ''' <summary>
    ''' ソースの CTrackSetting を Dest の CTrackSetting にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2010/09/14 V22対応</history>
    Public Shared Function ConvertTrackSetting(ByVal source As fromV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As fromV22.Device.UserAuth.Parameter.CTrackSetting) As fromV22.Device.UserAuth.Parameter.CTrackSetting
        ' Nothing is passed as the V40 target, keeping the intermediate apart from the caller's
        ' ByRef dest.
        Dim mid As fromV40.Device.UserAuth.Parameter.CTrackSetting = V322toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return V40toV23.UserAuth.CTrack.ConvertTrackSetting(mid, dest)
    End Function

#End Region

#Region "TypeCounter"

    ''' <summary>
    ''' ソースの CTypeCounter を Dest の CTypeCounter にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2010/09/14 V22対応</history>
    Public Shared Function ConvertTypeCounter(ByVal source As fromV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As fromV22.Device.UserAuth.Parameter.CTypeCounter) As fromV22.Device.UserAuth.Parameter.CTypeCounter
        ' The V40 step must run first because the V40-to-V23 converter takes only V40 counters.
        Dim mid As fromV40.Device.UserAuth.Parameter.CTypeCounter = V322toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return V40toV23.UserAuth.CTrack.ConvertTypeCounter(mid, dest)
    End Function

#End Region

#Region "SizeCounter"
    ''' <summary>
    ''' ソースの CSizeCounter を Dest の CSizeCounter にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2010/09/14 V22対応</history>
    Public Shared Function ConvertSizeCounter(ByVal source As fromV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As fromV22.Device.UserAuth.Parameter.CSizeCounter) As fromV22.Device.UserAuth.Parameter.CSizeCounter
        ' Same two-hop order as ConvertTypeCounter. Only the final step receives dest.
        Dim mid As fromV40.Device.UserAuth.Parameter.CSizeCounter = V322toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return V40toV23.UserAuth.CTrack.ConvertSizeCounter(mid, dest)
    End Function
#End Region


End Class
End Namespace
