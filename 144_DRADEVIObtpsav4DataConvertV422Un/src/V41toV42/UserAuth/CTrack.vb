' Converts user authentication track data from V41 to V42 objects: whole collections, single track
' entries, and the track setting and the type and size counter parameters inside them. Every
' method is a one-line pass-through to the matching method of CTrack in the DataConvertV42
' converter. The values produced, and the handling of Nothing or empty input, are therefore
' decided there. The class holds no state and imposes no call order of its own.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV42.UserAuth
Namespace V41toV42.UserAuth

    ''' <summary>
    ''' UserAuth.Trackを次バージョンへ変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' UserAuth.TrackのListを所有するUserAuth.TrackInfoCollectionを新規に作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のTrackInfoListを所有するTrackInfoCollection</param>
        ''' <returns>変換先のTrackInfoListを所有するTrackInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
            ' The V42 collection comes entirely from the DataConvertV42 converter; nothing is
            ' added or checked here before or after the call.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 変換元のTrackInfoCollectionのList要素を変換先のListに移し変える
        ''' </summary>
        ''' <param name="sourceList">元になるTrackInfoCollection</param>
        ''' <param name="destList">追加先のTrackInfoCollection</param>
        ''' <param name="intStartIndex">追加先のListの追加開始インデックス</param>
        ''' <returns>int型 追加された個数が返る</returns>
        ''' <remarks>intStartIndexが存在すればそこに追加する。存在しなければ末尾に追加する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The start index goes through unchanged and the returned count is the converter's.
            ' destList is ByRef, so a replaced collection reaches the caller only if the converter
            ' takes it ByRef too.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' UserAuth.Trackの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるUserAuth.Track</param>
        ''' <param name="dest">変換先となるUserAuth.Track</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
            ' Unlike the parameter methods here, dest is taken ByVal. If the converter swaps in a
            ' new object, the caller's variable still holds the old one, so use the returned
            ' CTrackInfo.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' TrackSetting の変換を行う
        ''' </summary>
        ''' <param name="source">変換元となる TrackSetting</param>
        ''' <param name="dest">変換先となる TrackSetting</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, as in the counter methods below. If the converter also takes it ByRef
            ' and replaces it, the caller's variable follows as well as the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' TypeCounter の変換を行う
        ''' </summary>
        ''' <param name="source">変換元となる TypeCounter</param>
        ''' <param name="dest">変換先となる TypeCounter</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Routed to CTrack's counter conversion in DataConvertV42; the V42 counter it returns
            ' is passed back untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' SizeCounter の変換を行う
        ''' </summary>
        ''' <param name="source">変換元となる SizeCounter</param>
        ''' <param name="dest">変換先となる SizeCounter</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' Likewise routed to CTrack's size counter conversion, and its result is returned as
            ' is.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
