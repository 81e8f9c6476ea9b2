' Converts version 5.0 user-auth tracking data down to version 2.0: track info collections, single
' entries, track settings, and type and size counters. Every method runs the same three-hop chain:
' V50toV30, then V30toV23, then the V23toV20 converter in the Down20 library. Intermediate hops
' receive Nothing or build their own collections, so only the final hop touches the caller's
' destination.
Option Explicit On
Option Strict On

Imports Up50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Down20 = DRADEVIO.bt.psa.v2

Namespace V50toV20.UserAuth
  Public Class CTrack
#Region "Method"

    ''' <summary>
    ''' Returns a new version 2.0 collection and modifies no existing collection.
    ''' </summary>
    Public Shared Function CreateCollection( _
                               ByVal sourceList As Up50.Device.UserAuth.CTrackInfoCollection _
                               ) As Down20.DataObject.Device.UserAuth.CTrackInfoCollection

      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))

    End Function

    Public Shared Function MoveCollection( _
                             ByVal sourceList As Up50.Device.UserAuth.CTrackInfoCollection, _
                             ByRef destList As Down20.DataObject.Device.UserAuth.CTrackInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer

      ' The first two hops still build fresh collections; only the final hop moves items into
      ' destList starting at intStartIndex, and its Integer result is returned unchanged.
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike in the parameter converters below, so if the final hop
    ''' substitutes another object the caller's variable is not updated; use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As Up50.Device.UserAuth.CTrackInfo, _
                              ByVal dest As Down20.DataObject.Device.UserAuth.CTrackInfo) As Down20.DataObject.Device.UserAuth.CTrackInfo

      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

    End Function

    ''' <summary>
    ''' The ByRef dest is forwarded only to the V23toV20 hop; the version 3.0 and 2.3 intermediates
    ''' are created from Nothing and are used only within this call.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As Up50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Down20.DataObject.Device.UserAuth.Parameter.CTrackSetting) As Down20.DataObject.Device.UserAuth.Parameter.CTrackSetting
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As Up50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Down20.DataObject.Device.UserAuth.Parameter.CTypeCounter) As Down20.DataObject.Device.UserAuth.Parameter.CTypeCounter
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As Up50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Down20.DataObject.Device.UserAuth.Parameter.CSizeCounter) As Down20.DataObject.Device.UserAuth.Parameter.CSizeCounter
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
#End Region

  End Class

End Namespace
