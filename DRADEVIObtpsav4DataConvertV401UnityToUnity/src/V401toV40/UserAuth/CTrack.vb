' Converts V4.01 account track data to V4.0 in two steps. Each method converts to V5.3 with the
' V401toV53 converter, using a newly created V5.3 object where an item is involved. It then passes
' the result to the V53toV40 converter of the same name. Counters and track settings follow the
' same route as whole tracks.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V401toV40.UserAuth
    ''' <summary>V4.01 account tracks to V4.0 through V5.3.</summary>
    Public Class CTrack

        ''' <summary>
        ''' The V401toV53 step converts every source entry regardless of edit flag, in source order,
        ''' before the V4.0 collection is built.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V401.CTrackInfoCollection) As V40.CTrackInfoCollection
            Return Hub.V53toV40.UserAuth.CTrack.CreateCollection(Hub.V401toV53.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole source list is converted to V5.3 with CreateCollection, not MoveCollection.
        ''' Choosing which entries land in which destList slots from intStartIndex, and the count
        ''' returned, is left entirely to the V53toV40 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V401.CTrackInfoCollection, ByRef destList As V40.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Hub.V53toV40.UserAuth.CTrack.MoveCollection(Hub.V401toV53.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other item methods here, dest is ByVal. If the second step substitutes a new
        ''' object, the caller sees it only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.CTrackInfo, ByVal dest As V40.CTrackInfo) As V40.CTrackInfo
            Return Hub.V53toV40.UserAuth.CTrack.ConvertItem(Hub.V401toV53.UserAuth.CTrack.ConvertItem(source, New V53.CTrackInfo), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V401.Parameter.CTrackSetting, ByRef dest As V40.Parameter.CTrackSetting) As V40.Parameter.CTrackSetting
            Return Hub.V53toV40.UserAuth.CTrack.ConvertTrackSetting(Hub.V401toV53.UserAuth.CTrack.ConvertTrackSetting(source, New V53.Parameter.CTrackSetting), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V401.Parameter.CTypeCounter, ByRef dest As V40.Parameter.CTypeCounter) As V40.Parameter.CTypeCounter
            Return Hub.V53toV40.UserAuth.CTrack.ConvertTypeCounter(Hub.V401toV53.UserAuth.CTrack.ConvertTypeCounter(source, New V53.Parameter.CTypeCounter), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V401.Parameter.CSizeCounter, ByRef dest As V40.Parameter.CSizeCounter) As V40.Parameter.CSizeCounter
            Return Hub.V53toV40.UserAuth.CTrack.ConvertSizeCounter(Hub.V401toV53.UserAuth.CTrack.ConvertSizeCounter(source, New V53.Parameter.CSizeCounter), dest)
        End Function

    End Class
End Namespace
