' Converts V20 tracking data (collections, single entries, and their setting and counter
' parameters) into the V50 model. Every method delegates to three chained converters: V20 to V23,
' V23 to V30, and V30 to V50. Nothing is passed as the intermediate destinations, so only the
' final step sees the caller's destination. No state is kept between calls.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV50.UserAuth
Public Class CTrack

#Region "Method"
    ''' <summary>
    ''' Builds a new V50 collection. No destination is involved, so the result depends entirely on
    ''' the three CreateCollection calls.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV50.Device.UserAuth.CTrackInfoCollection
        Return V30toV50.UserAuth.CTrack.CreateCollection _
                    (V23toV30.UserAuth.CTrack.CreateCollection _
                        (V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Only the last step moves anything. The source is first turned into new V23 and V30
    ''' collections with CreateCollection. Then V30toV50 MoveCollection places them into destList
    ''' starting at intStartIndex, and the Integer it returns is passed straight back.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return V30toV50.UserAuth.CTrack.MoveCollection _
                    (V23toV30.UserAuth.CTrack.CreateCollection _
                        (V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                     destList, _
                     intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other converters here, dest is ByVal. If the final step replaces the object
    ''' rather than filling it, the caller sees the result only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) As DataObjectV50.Device.UserAuth.CTrackInfo
        Return V30toV50.UserAuth.CTrack.ConvertItem _
                    (V23toV30.UserAuth.CTrack.ConvertItem _
                        (V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

#Region "Widget"
    ''' <summary>
    ''' The setting and counter conversions below follow the same pattern, with the caller's ByRef
    ''' dest handed only to the V30 to V50 step.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        Return V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
                V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                    V20toV23.UserAuth.CTrack.ConvertTrackSetting( _
                        source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, _
                                        ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
                V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                    V20toV23.UserAuth.CTrack.ConvertTypeCounter( _
                        source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, _
                                        ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        Return V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
                V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                    V20toV23.UserAuth.CTrack.ConvertSizeCounter( _
                        source, Nothing), Nothing), dest)
    End Function
#End Region

#End Region

End Class
End Namespace
