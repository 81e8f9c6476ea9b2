' Converts track records, their collections, track settings and type and size counters from V32 to
' V23. Every method runs two hops. The V32 input goes to the V32-to-V30 converter, with Nothing as
' destination where a destination is taken. The V30 intermediate then goes to the matching
' V30-to-V23 converter, together with the caller's destination where there is one. What happens on
' empty, null or duplicate input is therefore decided by those two converters, not here.
Imports PO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports UO = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports POR = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports UOR = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports CO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V32toV23.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As UO.CTrackInfoCollection) As CO.CTrackInfoCollection
            Dim wkV30 As PO.CTrackInfoCollection
            wkV30 = UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(wkV30)
        End Function
        ''' <summary>
        ''' There is no V32-to-V30 move step, so the source list is first turned into a whole new
        ''' V30 collection. Only the second hop writes into destList starting at intStartIndex, and
        ''' its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As UO.CTrackInfoCollection, ByRef destList As CO.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim wkV30 As PO.CTrackInfoCollection
            wkV30 = UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(wkV30, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Here dest is ByVal, unlike the setting and counter converters below, so if the second
        ''' hop replaces it, the caller cannot see the new object except through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As UO.CTrackInfo, ByVal dest As CO.CTrackInfo) As CO.CTrackInfo
            Dim wkV30 As PO.CTrackInfo

            wkV30 = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(wkV30, dest)
        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As UOR.CTrackSetting, ByRef dest As CO.Parameter.CTrackSetting) As CO.Parameter.CTrackSetting

            Dim wkV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim wkV23 As CO.Parameter.CTrackSetting

            wkV30 = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            wkV23 = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(wkV30, dest)

            Return wkV23
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As UOR.CTypeCounter, ByRef dest As CO.Parameter.CTypeCounter) As CO.Parameter.CTypeCounter
            Dim wkV30 As POR.CTypeCounter
            Dim wkV23 As CO.Parameter.CTypeCounter

            wkV30 = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            wkV23 = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(wkV30, dest)

            Return wkV23
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As UOR.CSizeCounter, ByRef dest As CO.Parameter.CSizeCounter) As CO.Parameter.CSizeCounter
            Dim wkV30 As POR.CSizeCounter
            Dim wkV23 As CO.Parameter.CSizeCounter

            wkV30 = UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            wkV23 = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(wkV30, dest)

            Return wkV23
        End Function
    End Class

End Namespace
