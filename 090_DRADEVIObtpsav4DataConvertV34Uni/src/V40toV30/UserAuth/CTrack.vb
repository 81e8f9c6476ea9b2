' Provides the V40-to-V30 direction of track conversion, with the same member names and parameter
' lists as the V34-to-V40 CTrack. Every member passes its arguments straight to DataConvertV40 and
' returns that result. The rules for collections, items, settings and counters are therefore
' whatever that class applies.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V40toV30.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection) As DstUserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex are passed through unchanged. The count returned, and any
        ''' entries written, come from the DataConvertV40 method.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByRef destList As DstUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so if the called method creates a new item, only the return value
        ''' brings it back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As DstUserAuth.CTrackInfo) As DstUserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The setting and both counter conversions forward dest as they received it, so how a
        ''' Nothing dest is handled depends on DataConvertV40.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcUserAuth.Parameter.CTrackSetting, ByRef dest As DstUserAuth.Parameter.CTrackSetting) As DstUserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, ByRef dest As DstUserAuth.Parameter.CTypeCounter) As DstUserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, ByRef dest As DstUserAuth.Parameter.CSizeCounter) As DstUserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
