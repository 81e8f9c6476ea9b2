' Converts V3.4.5 track information, its collections, settings and counters to V3.0 through
' V345toV53, V53toV40 and V40toV30, with the V5.3 step running first in every method. Collection
' moves convert the whole source into a V4.0 collection before the final step moves items into the
' destination. The collection, item and setting calls pass the literal False to the V345toV53
' step, while the counter calls pass no such argument.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV30 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V345toV30.UserAuth
    ''' <summary>V3.4.5 to V3.0: Track through V345toV53, V53toV40, V40toV30.</summary>
    Public Class CTrack

        ''' <summary>
        ''' Each step returns a new collection, and only the V3.0 collection is returned. False is
        ''' passed to the V5.3 step.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection) As Dst.UserAuth.CTrackInfoCollection
            Return ToV30.UserAuth.CTrack.CreateCollection(ToV40.UserAuth.CTrack.CreateCollection(ToV53.UserAuth.CTrack.CreateCollection(sourceList, False)))
        End Function

        ''' <summary>
        ''' destList and intStartIndex reach only the V40toV30 MoveCollection, and its Integer
        ''' result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection, ByRef destList As Dst.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return ToV30.UserAuth.CTrack.MoveCollection(ToV40.UserAuth.CTrack.CreateCollection(ToV53.UserAuth.CTrack.CreateCollection(sourceList, False)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so the returned object, not the caller's variable, holds the result. New
        ''' V5.3 and V4.0 items are built for the first two steps.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CTrackInfo, ByVal dest As Dst.UserAuth.CTrackInfo) As Dst.UserAuth.CTrackInfo
            Return ToV30.UserAuth.CTrack.ConvertItem(ToV40.UserAuth.CTrack.ConvertItem(ToV53.UserAuth.CTrack.ConvertItem(source, New ToV53Obj.UserAuth.CTrackInfo, False), New ToV40Obj.UserAuth.CTrackInfo), dest)
        End Function

        ''' <summary>
        ''' As in the item conversion, the setting passes False to the V5.3 step and uses
        ''' intermediates created for each call.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Src.UserAuth.Parameter.CTrackSetting, ByRef dest As Dst.UserAuth.Parameter.CTrackSetting) As Dst.UserAuth.Parameter.CTrackSetting
            Return ToV30.UserAuth.CTrack.ConvertTrackSetting(ToV40.UserAuth.CTrack.ConvertTrackSetting(ToV53.UserAuth.CTrack.ConvertTrackSetting(source, New ToV53Obj.UserAuth.Parameter.CTrackSetting, False), New ToV40Obj.UserAuth.Parameter.CTrackSetting), dest)
        End Function

        ''' <summary>
        ''' The counter conversions take no flag. Two intermediate counters are created for each
        ''' call.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            Return ToV30.UserAuth.CTrack.ConvertTypeCounter(ToV40.UserAuth.CTrack.ConvertTypeCounter(ToV53.UserAuth.CTrack.ConvertTypeCounter(source, New ToV53Obj.UserAuth.Parameter.CTypeCounter), New ToV40Obj.UserAuth.Parameter.CTypeCounter), dest)
        End Function

        ''' <summary>
        ''' Follows the same chain as the type counter and ends in the caller's dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            Return ToV30.UserAuth.CTrack.ConvertSizeCounter(ToV40.UserAuth.CTrack.ConvertSizeCounter(ToV53.UserAuth.CTrack.ConvertSizeCounter(source, New ToV53Obj.UserAuth.Parameter.CSizeCounter), New ToV40Obj.UserAuth.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
