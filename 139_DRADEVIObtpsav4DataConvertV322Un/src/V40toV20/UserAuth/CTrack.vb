' Converts V4.0 tracking data to V2.0 types by handing each call to the V40toV20 UserAuth library
' converter. The data covered is track lists, single entries, track settings, and type and size
' counters. CreateCollection takes only the source list, while MoveCollection also takes a
' destination list and a start index and returns an Integer. No state is kept between calls, and
' no argument is checked before the library sees it.
Option Strict On

Imports v2Object = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.UserAuth

Namespace V40toV20.UserAuth
    Public Class CTrack

#Region "Shared Function"
        ''' <summary>
        ''' 	Create Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4Object.CTrackInfoCollection) As v2Object.CTrackInfoCollection

            Return v4Convert.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 	Move Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4Object.CTrackInfoCollection, ByRef destList As v2Object.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Arguments go through unchanged; any range rule on intStartIndex and the meaning of
            ' the returned Integer belong to the library.
            Return v4Convert.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 	Convert Item
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4Object.CTrackInfo, ByVal dest As v2Object.CTrackInfo) As v2Object.CTrackInfo

            ' dest is ByVal, so the caller's reference cannot be replaced here; the converted item
            ' comes back through the return value.
            Return v4Convert.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 	Convert Setting
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v4Object.Parameter.CTrackSetting, ByRef dest As v2Object.Parameter.CTrackSetting) As v2Object.Parameter.CTrackSetting

            ' The setting and both counters take dest ByRef, so the caller's variable may point to
            ' another object afterwards.
            Return v4Convert.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4Object.Parameter.CTypeCounter, ByRef dest As v2Object.Parameter.CTypeCounter) As v2Object.Parameter.CTypeCounter

            ' Uses CTrack's counter converter; CUser in the same namespace has its own method for
            ' the same counter types.
            Return v4Convert.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4Object.Parameter.CSizeCounter, ByRef dest As v2Object.Parameter.CSizeCounter) As v2Object.Parameter.CSizeCounter

            Return v4Convert.CTrack.ConvertSizeCounter(source, dest)
        End Function

#End Region

    End Class
End Namespace
