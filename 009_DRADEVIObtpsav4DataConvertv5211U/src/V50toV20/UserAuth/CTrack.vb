' Converts V50 track data into the V20 object model by chaining three converters: V50toV30, then
' V30toV23, then the V23toV20 converter in the v2 library. Each method reads inside out, so the
' V50toV30 call runs first and its result feeds the next stage. Each intermediate stage is given
' Nothing as its destination, so it builds its own temporary object. Only the last stage receives
' the caller's dest or destList. The class keeps no state, so the methods can be called in any
' order.
Namespace V50toV20.UserAuth

Public Class CTrack

    ''' <summary>
    ''' CTrackInfoCollectionのデータを展開する
    ''' </summary>
    ''' <param name="sourceList">変換前CTrackInfoCollection</param>
    ''' <returns>変換後CTrackInfoCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' The V23 collection built here is temporary and is dropped once the V23toV20 stage
        ' returns its newly built V20 collection.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' CTrackInfoCollectionのデータを既存のコレクションに追加する
    ''' </summary>
    ''' <param name="sourceList">変換前CTrackInfoCollection</param>
    ''' <param name="destList">変換後CTrackInfoCollection</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The first two stages always build a complete new V23 collection. Only the final V23toV20
        ' MoveCollection touches destList, adding the converted items from intStartIndex. The
        ' returned count comes from that final call unchanged.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
        V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
        destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CTrackInfoのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CTrackInfo</param>
    ''' <param name="dest">変換後CTrackInfo</param>
    ''' <returns>変換後CTrackInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        ' Unlike the other methods here, dest is taken ByVal. If the final stage replaces it with
        ' a new object, the caller sees that object only through the return value, not through its
        ' own variable.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
        V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' CTrackSettingのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CTrackSetting</param>
    ''' <param name="dest">変換後CTrackSetting</param>
    ''' <returns>変換後CTrackSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' Passing Nothing to the first two stages means the ByRef dest is handed only to the
        ' V23toV20 stage. Any object it creates for a Nothing dest can reach the caller through
        ' that chain.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
        V30toV23.UserAuth.CTrack.ConvertTrackSetting(V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' CTypeCounterのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CTypeCounter</param>
    ''' <param name="dest">変換後CTypeCounter</param>
    ''' <returns>変換後CTypeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter follows the same three-stage chain as the track settings. Only the last
        ' stage receives the caller's dest.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
        V30toV23.UserAuth.CTrack.ConvertTypeCounter(V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' CSizeCounterのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CSizeCounter</param>
    ''' <param name="dest">変換後CSizeCounter</param>
    ''' <returns>変換後CSizeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter follows the same chain. The V30 and V23 objects built along the way are
        ' not kept after the call returns.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
        V30toV23.UserAuth.CTrack.ConvertSizeCounter(V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class

End Namespace
