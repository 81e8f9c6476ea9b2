' Converts track-information collections, single track entries, track settings, and type and size
' counters from the v2 model to the V30 model. Every method is a two-step pipeline. The V20toV23
' converter turns the v2 input into an intermediate V23 object, and its return value goes straight
' into the matching V23toV30 converter along with the caller's destination. No state is kept
' between calls, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' The first step builds a fresh V23 collection from sourceList with CreateCollection. The
        ''' V23toV30 MoveCollection then works on destList with intStartIndex passed through
        ''' unchanged, and the Integer it reports is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal. If the V23toV30 step hands back a
        ''' different object, the caller's variable keeps its old reference, so callers should use
        ''' the returned CTrackInfo.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            Dim objTrackItem As CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, objV23), dest)

            Return objTrackItem
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' The intermediate starts as Nothing, and only the V23 step's return value is carried
            ' forward into the V30 conversion.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim objTrackSetting As CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objV23), dest)

            Return objTrackSetting
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objCounter As CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objV23), dest)

            Return objCounter
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objCounter As CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objV23), dest)

            Return objCounter
        End Function
    End Class
End Namespace
