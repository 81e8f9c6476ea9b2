' Converts V322 track collections, single track entries, track settings and type and size counters
' to their V23 forms. Every method chains two converters: the V322-to-V40 converter produces an
' intermediate V40 object, and the V40-to-V23 converter turns it into the result. No state is kept
' between calls, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V322toV23.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CTrack.CreateCollection( _
                        DataConvertV345.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Builds a complete V40 collection from sourceList first. The V40-to-V23 mover then places
        ''' its items into destList starting at intStartIndex. The returned integer is whatever that
        ''' mover reports, and destList is passed on by reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CTrack.MoveCollection( _
                        DataConvertV345.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList), _
                        destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is taken by value, unlike the other converters in this class. If the second
        ''' hop replaces the destination object, the caller's variable is not updated, so callers
        ''' should use the returned CTrackInfo.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertItem( _
                       DataConvertV345.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertItem(source, Nothing), _
                       dest)
        End Function

        '2009/03/23
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' The V40 track setting is requested with Nothing as its destination. Only the
            ' caller's dest, held by reference, is handed to the V40-to-V23 step.
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTrackSetting( _
                    DataConvertV345.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
                    dest)
        End Function

        '2009/03/23
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' This follows the same two-hop pattern as the track setting. Counters are converted
            ' individually, so a caller converting a whole setting need not call this separately
            ' if the setting conversion already covers its counters.
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTypeCounter( _
                    DataConvertV345.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
                    dest)
        End Function

        '2009/03/23
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertSizeCounter( _
                    DataConvertV345.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
                    dest)
        End Function
    End Class
End Namespace
