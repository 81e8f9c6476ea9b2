' Converts V40 user-authentication tracking data (track info items and collections, track
' settings, type counters and size counters) to V23 by running each value through the V40toV30
' converter and then the V30toV23 converter. Every method keeps the same order: the V40 input
' becomes a V30 intermediate, and only that intermediate reaches the V23 step, so the V23 result
' can only reflect what the V30 form carries. The caller's destination is handed only to the
' second stage; the first stage always gets Nothing as its destination or none at all.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter


Namespace V40toV23.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a whole new V30 collection from the V40 list, then returns the new V23 collection
    ''' that the second stage creates from it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.CTrackInfoCollection

        Dim ConvertV30Collection As DataObjectV30.CTrackInfoCollection = V40toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return V30toV23.UserAuth.CTrack.CreateCollection(ConvertV30Collection)

    End Function

    ''' <summary>
    ''' Returns the integer that V30toV23 MoveCollection returns for the destination list and start
    ''' index; this method neither reads nor changes intStartIndex itself.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intRtn As Integer
        ' The full source list is converted to V30 up front, regardless of intStartIndex, before
        ' anything is moved into destList.
        Dim SourceCollection As DataObjectV30.CTrackInfoCollection = V40toV30.UserAuth.CTrack.CreateCollection(sourceList)
        intRtn = V30toV23.UserAuth.CTrack.MoveCollection(SourceCollection, destList, intStartIndex)
        Return intRtn
    End Function

    ''' <summary>
    ''' dest is taken ByVal here, unlike the setting and counter converters below, so any
    ''' reassignment inside the second stage cannot replace the caller's variable.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.CTrackInfo) As DataObjectV23.CTrackInfo
        ' Nothing is passed as the V30 destination, so the intermediate item comes solely from the
        ' first stage's return value.
        Dim WorkSource As DataObjectV30.CTrackInfo = V40toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return V30toV23.UserAuth.CTrack.ConvertItem(WorkSource, dest)
    End Function

    ''' <summary>
    ''' Convert Track Setting
    ''' </summary>
    ''' <param name="source">DataObjectV40.Device.UserAuth.Parameter.CTrackSetting</param>
    ''' <param name="dest">DataObjectV23.Device.UserAuth.Parameter.CTrackSetting</param>
    ''' <returns>DataObjectV23.Device.UserAuth.Parameter.CTrackSetting</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Parameter.CTrackSetting) As DataObjectV23.Parameter.CTrackSetting

        Dim OriginalSource As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = source

        Dim ConvertV30dest As DataObjectV30.Parameter.CTrackSetting = Nothing
        Dim ConvertV30Source As DataObjectV30.Parameter.CTrackSetting

        ' The V30 intermediate comes from the return value; ConvertV30dest is not read again
        ' afterward.
        ConvertV30Source = V40toV30.UserAuth.CTrack.ConvertTrackSetting(OriginalSource, ConvertV30dest)

        ' The caller's ByRef dest is forwarded only to the final stage, and the V23 result is that
        ' stage's return value.
        Return V30toV23.UserAuth.CTrack.ConvertTrackSetting(ConvertV30Source, dest)

    End Function

    ''' <summary>
    ''' Convert Type Counter
    ''' </summary>
    ''' <param name="source">DataObjectV40.Device.UserAuth.Parameter.CTypeCounter</param>
    ''' <param name="dest">DataObjectV23.Device.UserAuth.Parameter.CTypeCounter</param>
    ''' <returns>DataObjectV23.Device.UserAuth.Parameter.CTypeCounter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Parameter.CTypeCounter) As DataObjectV23.Parameter.CTypeCounter

        Dim OriginalSource As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = source

        Dim ConvertV30dest As DataObjectV30.Parameter.CTypeCounter = Nothing
        Dim ConvertV30Source As DataObjectV30.Parameter.CTypeCounter

        ' Same two-stage order as the track setting conversion, applied to the type counter.
        ConvertV30Source = V40toV30.UserAuth.CTrack.ConvertTypeCounter(OriginalSource, ConvertV30dest)

        Return V30toV23.UserAuth.CTrack.ConvertTypeCounter(ConvertV30Source, dest)

    End Function

    ''' <summary>
    ''' Convert Size Counter
    ''' </summary>
    ''' <param name="source">DataObjectV40.Device.UserAuth.Parameter.CSizeCounter</param>
    ''' <param name="dest">DataObjectV23.Device.UserAuth.Parameter.CSizeCounter</param>
    ''' <returns>DataObjectV23.Device.UserAuth.Parameter.CSizeCounter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Parameter.CSizeCounter) As DataObjectV23.Parameter.CSizeCounter

        Dim OriginalSource As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = source

        Dim ConvertV30dest As DataObjectV30.Parameter.CSizeCounter = Nothing
        Dim ConvertV30Source As DataObjectV30.Parameter.CSizeCounter

        ConvertV30Source = V40toV30.UserAuth.CTrack.ConvertSizeCounter(OriginalSource, ConvertV30dest)

        ' Size counter values reach V23 only as the V30 intermediate carries them.
        Return V30toV23.UserAuth.CTrack.ConvertSizeCounter(ConvertV30Source, dest)

    End Function
End Class
End Namespace
