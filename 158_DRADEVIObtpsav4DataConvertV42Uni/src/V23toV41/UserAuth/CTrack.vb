' Converts V23 usage-tracking data to V41 types: whole collections, a move into an existing
' collection, single records, and the track setting and type and size counter parameters. Every
' method forwards its arguments unchanged to the same-named method of the DataConvertV41
' UnityToUnity CTrack converter and returns its result, so conversion rules, null handling and
' counts all live there.
Namespace V23toV41.UserAuth
    Public Class CTrack

#Region "コレクション変換"
        ''' <summary>
        ''' すべてのデータを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元となるデータリスト</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' Returns a new V41 collection built by the delegate; this wrapper itself adds no
            ' checks on sourceList.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 2つの間のすべてのデータを変換し、変換後のリストへ移す。
        ''' </summary>
        ''' <param name="sourceList">変換対象のコレクション</param>
        ''' <param name="destList">変換後のコレクション</param>
        ''' <param name="intStartIndex">変換後の編入開始位置</param>
        ''' <returns>移した数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList and intStartIndex go through unchanged; the Integer returned is the
            ' delegate's count of moved items, which this wrapper does not check.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function
#End Region

#Region "単一データの変換"
        ''' <summary>
        ''' ひとつのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元となるデータ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後内容</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo _
                ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo
            ' Unlike the parameter converters below, dest is ByVal here, so this call can never
            ' rebind the caller's variable; use the returned CTrackInfo.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts the track setting parameter block; dest is ByRef and handed on as the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting _
                ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' Converts the per-type counter parameter with the same forwarding pattern.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter _
                ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Converts the per-size counter parameter with the same forwarding pattern.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter _
                ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class
End Namespace
