' Converts CTrack data from V3.0 to V2.0, routing every call through the V2.3 model: CTrackInfo
' items, their collection, track settings, and type and size counters. Each method asks the
' V3.0-to-V2.3 converter for an intermediate, then passes it with the caller's target to the
' same-named V2.3-to-V2.0 method. MoveCollection reuses CreateCollection for its first stage, so
' the start index matters only in the second stage. ConvertItem takes dest ByVal, while the
' parameter converters take it ByRef.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23
Imports dest3V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV20.UserAuth

  Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) _
                                            As DataObject.Device.UserAuth.CTrackInfoCollection

      ' Holds the complete intermediate V2.3 collection for the duration of this call only.
      Dim source2 As DataObjectV23.Device.UserAuth.CTrackInfoCollection
      Dim dest3 As DataObject.Device.UserAuth.CTrackInfoCollection

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CTrack.CreateCollection(sourceList)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CTrack.CreateCollection(source2)

      Return dest3

    End Function


    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      ' The first stage converts the entire source list regardless of intStartIndex; the offset is
      ' applied only when the V2.3 items are moved into destList.
      Dim source2 As DataObjectV23.Device.UserAuth.CTrackInfoCollection
      Dim intResult As Integer

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CTrack.CreateCollection(sourceList)
      'V2.3 is converted to V2.0. 
      intResult = dest3V23.UserAuth.CTrack.MoveCollection(source2, destList, intStartIndex)

      ' Returned exactly as the V2.3-to-V2.0 move reports it; this method neither adjusts nor
      ' checks it.
      Return intResult

    End Function


    ''' <summary>
    ''' Because dest is ByVal here, a target object replaced further down the chain reaches the
    ''' caller only through the return value, never through the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObject.Device.UserAuth.CTrackInfo) _
                                       As DataObject.Device.UserAuth.CTrackInfo

      ' This is the V2.3 item produced by stage one from a Nothing target; it is used only as
      ' input to stage two.
      Dim source2 As DataObjectV23.Device.UserAuth.CTrackInfo
      Dim dest3 As DataObject.Device.UserAuth.CTrackInfo

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CTrack.ConvertItem(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CTrack.ConvertItem(source2, dest)

      Return dest3

    End Function


    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                                               As DataObject.Device.UserAuth.Parameter.CTrackSetting

      ' Track settings follow the same two-stage pattern; dest is ByRef, so whatever the second
      ' stage leaves in it is visible to the caller.
      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CTrackSetting

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CTrack.ConvertTrackSetting(source2, dest)

      Return dest3

    End Function


    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObject.Device.UserAuth.Parameter.CTypeCounter

      ' This is the type-counter intermediate, requested without a target and used only as input
      ' to the second stage.
      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CTypeCounter

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CTrack.ConvertTypeCounter(source2, dest)

      Return dest3

    End Function


    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObject.Device.UserAuth.Parameter.CSizeCounter

      ' The size-counter intermediate is handled like the type counter. dest gets no Nothing
      ' guard, so a Nothing target is left to the V2.3-to-V2.0 converter.
      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CSizeCounter

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CTrack.ConvertSizeCounter(source2, dest)

      Return dest3

    End Function


  End Class

End Namespace
