' Converts tracking data from V30 to V20, covering collections of track info, single track items,
' track settings, and type and size counters. Each method builds an intermediate V23 object with
' the V30toV23 UserAuth CTrack converter, passing Nothing as its destination. It then gives that
' object, together with the caller's destination, to the V23-to-V20 CTrack converter of
' DataConvertV23. No state is shared between calls.
Option Strict On
Option Explicit On

Namespace V30toV20.UserAuth
  Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
      Dim destList1 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
      destList1 = V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
      CreateCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destList1)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
      ' A complete V23 collection is built from the whole source list first. The V23-to-V20
      ' MoveCollection is then called with destList and intStartIndex, and its integer result is
      ' returned as is.
      convertTo = V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
      MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(convertTo, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other converters here, dest is taken ByVal. If the second step replaces a Nothing
    ''' dest with a new object, the caller sees that object only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.CTrackInfo
      convertTo = V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
      ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(convertTo, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
      convertTo = V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
      ConvertTrackSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(convertTo, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
      ' The type and size counter converters follow the same two-step route and pass dest, whether
      ' Nothing or not, straight to the V23-to-V20 step.
      convertTo = V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
      ConvertTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(convertTo, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
      convertTo = V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
      ConvertSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(convertTo, dest)
    End Function
  End Class
End Namespace
