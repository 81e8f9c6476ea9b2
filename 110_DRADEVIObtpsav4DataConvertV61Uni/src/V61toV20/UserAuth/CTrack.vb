' Converts V61 tracking data to V20: track info collections, single track entries, track settings,
' and the type and size counters. Each value passes through V61 to V30, V30 to V23 and V23 to V20
' converters in turn. Every method is its own pipeline, with no shared state, and its intermediate
' V30 and V23 objects exist only for the call. The intermediate stages are given Nothing as their
' destination, so the caller's dest or destList is handed only to the final V23 to V20 step.
Option Explicit On
Option Strict On

Namespace V61toV20.UserAuth
 Public Class CTrack

#Region "CreateCollection"

  ''' <summary>
  ''' TrackInfoCollection conversion
  ''' </summary>
  ''' <param name="sourceList">Source CTrackInfoCollection</param>
  ''' <returns>Destination CTrackInfoCollection</returns>
  Public Shared Function CreateCollection( _
                ByVal sourceList As _
                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection _
        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

    ' The nested call runs first and turns the whole V61 collection into a V30 collection. The V30
    ' to V23 converter then turns that into tmp23 before the last stage builds the V20 collection.
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
    tmp23 = V30toV23.UserAuth.CTrack.CreateCollection(V61toV30.UserAuth.CTrack.CreateCollection(sourceList))
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmp23)
  End Function


  ''' <summary>
  ''' Move TrackInfoCollection to new list
  ''' </summary>
  ''' <param name="sourceList">Source CTrackInfoCollection</param>
  ''' <param name="destList">New CTrackInfoCollection</param>
  ''' <param name="intStartIndex">Start index in new list</param>
  ''' <returns>Count of processed objects</returns>
  Public Shared Function MoveCollection( _
                ByVal sourceList As _
                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As _
                    DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer _
    ) As Integer

    ' The first two stages reuse CreateCollection, so a complete V23 collection exists before
    ' anything reaches destList.
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
    tmp23 = V30toV23.UserAuth.CTrack.CreateCollection(V61toV30.UserAuth.CTrack.CreateCollection(sourceList))
    ' Only this last stage sees destList and intStartIndex. Its return value, documented as the
    ' count of processed objects, is passed back unchanged.
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmp23, destList, intStartIndex)
  End Function
#End Region

#Region "Convert"
  ''' <summary>
  ''' CTrackInfo conversion
  ''' </summary>
  ''' <param name="source">Source CTrackInfo</param>
  ''' <param name="dest">Destination CTrackInfo</param>
  ''' <returns>Destination CTrackInfo</returns>
  Public Shared Function ConvertItem( _
                ByVal source As _
                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo, _
                ByVal dest As _
                    DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

    ' dest is taken by value here, unlike in the setting and counter methods, so the caller should
    ' use the returned object rather than rely on its own variable.
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
    ' Read inside out: V61 to V30 runs first with no destination, then V30 to V23 with no
    ' destination.
    tmp23 = V30toV23.UserAuth.CTrack.ConvertItem(V61toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmp23, dest)
  End Function

  ''' <summary>
  ''' CTrackSetting conversion
  ''' </summary>
  ''' <param name="source">Source CTrackSetting</param>
  ''' <param name="dest">Destination CTrackSetting</param>
  ''' <returns>Destination CTrackSetting</returns>
  Public Shared Function ConvertTrackSetting( _
              ByVal source As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, _
              ByRef dest As _
                  DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

    ' Each converter only accepts the previous stage's type, so the order V61, V30, V23, V20 must
    ' be kept.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
    tmp30 = V61toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
    tmp23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmp30, Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmp23, dest)
  End Function

  ''' <summary>
  ''' CTypeCounter conversion
  ''' </summary>
  ''' <param name="source">Source CTypeCounter</param>
  ''' <param name="dest">Destination CTypeCounter</param>
  ''' <returns>Destination CTypeCounter</returns>
  Public Shared Function ConvertTypeCounter( _
              ByVal source As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
              ByRef dest As _
                  DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

    ' Type counters go through CTrack's own converters at every stage, not the CUser converters
    ' with the same shape.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
    tmp30 = V61toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
    tmp23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmp30, Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmp23, dest)
  End Function

  ''' <summary>
  ''' CSizeCounter conversion
  ''' </summary>
  ''' <param name="source">Source CSizeCounter</param>
  ''' <param name="dest">Destination CSizeCounter</param>
  ''' <returns>Destination CSizeCounter</returns>
  Public Shared Function ConvertSizeCounter( _
              ByVal source As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
              ByRef dest As _
                  DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

    ' Size counters likewise use CTrack's converters at each step, with Nothing as the
    ' intermediate destination and dest only at the end.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
    tmp30 = V61toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
    tmp23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmp30, Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmp23, dest)
  End Function
#End Region

End Class
End Namespace
