' Converts tracking data from the v2 data objects to the v5.0 data objects by chaining the
' v2.0→v2.3, v2.3→v3.0 and v3.0→v5.0 converters of the same name. CreateCollection returns a new
' v5.0 collection. MoveCollection merges into an existing v5.0 collection at a given start
' position and returns the position reported by the final stage. The single-item converters for
' track entries, track settings, type counters and size counters all use the same pattern. The
' earlier stages get Nothing as destination, and only the v5.0 stage sees the caller's dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV50.UserAuth
    Public Class CTrack

#Region "CreateCollection"

        ''' <summary>
        ''' データオブジェクト新規作成
        ''' </summary>
        ''' <param name="sourceList">v4.1.X CTrackInfoCollection</param>
        ''' <returns>v5.0 CTrackInfoCollection</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
        ) As CTrackInfoCollection

            Dim destList As CTrackInfoCollection
            ' Each earlier stage builds a complete collection. A list of n entries is therefore
            ' materialised twice, as v2.3 and then v3.0, before the v5.0 collection is built.
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V23toV30.UserAuth.CTrack.CreateCollection( _
                V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' The v5.0 stage alone decides how the new collection is allocated and filled. This
            ' wrapper adds nothing after it.
            destList = V30toV50.UserAuth.CTrack.CreateCollection(mObj3)
            Return destList
        End Function

        ''' <summary>
        ''' データオブジェクトマージ
        ''' </summary>
        ''' <param name="sourceList">v4.1.X CTrackInfoCollection</param>
        ''' <param name="destList">v5.0 CTrackInfoCollection[in,out]</param>
        ''' <param name="intStartIndex">書き込み開始位置</param>
        ''' <returns>書込位置</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
            , _
            ByRef destList As CTrackInfoCollection _
            , _
            ByVal intStartIndex As Integer _
        ) As Integer
            Dim i As Integer
            ' The intermediate steps use CreateCollection, not MoveCollection, because nothing
            ' exists to merge into before v5.0. Only the last stage writes into destList.
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V23toV30.UserAuth.CTrack.CreateCollection( _
                V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' intStartIndex goes straight to the v5.0 merge, and its returned write position is
            ' passed back without adjustment. Callers chaining several merges should feed this
            ' value into the next call.
            i = V30toV50.UserAuth.CTrack.MoveCollection(mObj3, destList, intStartIndex)
            Return i
        End Function

#End Region

#Region "ConvertItem"

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CTrackInfo</param>
        ''' <param name="dest">v5.0 CTrackInfo</param>
        ''' <returns>v5.0 CTrackInfo</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
            , _
            ByVal dest As CTrackInfo _
        ) As CTrackInfo
            Dim mObj4 As CTrackInfo
            ' Here dest is ByVal, unlike the other converters in this class. The caller's variable
            ' cannot be rebound, so callers must use the return value to get the converted
            ' CTrackInfo.
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = _
                    V23toV30.UserAuth.CTrack.ConvertItem( _
                    V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CTrack.ConvertItem(mObj3, dest)
            Return mObj4
        End Function

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CTrackSetting</param>
        ''' <param name="dest">v5.0 CTrackSetting[out]</param>
        ''' <returns>v5.0 CTrackSetting</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
            , _
            ByRef dest As CTrackSetting _
        ) As CTrackSetting
            Dim mObj4 As CTrackSetting
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' This is the same three-stage chain applied to the track-setting parameter object.
            ' The caller's ByRef dest reaches only the v5.0 stage.
            mObj3 = V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                    V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CTrack.ConvertTrackSetting(mObj3, dest)
            Return mObj4
        End Function

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CTypeCounter</param>
        ''' <param name="dest">v5.0 CTypeCounter[out]</param>
        ''' <returns>v5.0 CTypeCounter</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
            , _
            ByRef dest As CTypeCounter _
        ) As CTypeCounter
            Dim mObj4 As CTypeCounter
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters follow the same three-stage chain through the CTrack converters of
            ' each version.
            mObj3 = V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                    V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CTrack.ConvertTypeCounter(mObj3, dest)
            Return mObj4
        End Function

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CSizeCounter</param>
        ''' <param name="dest">v5.0 CSizeCounter[out]</param>
        ''' <returns>v5.0 CSizeCounter</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
            , _
            ByRef dest As CSizeCounter _
        ) As CSizeCounter
            Dim mObj4 As CSizeCounter
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same three-stage chain through the CTrack converters of
            ' each version.
            mObj3 = V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                    V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CTrack.ConvertSizeCounter(mObj3, dest)
            Return mObj4
        End Function

#End Region

    End Class
End Namespace
