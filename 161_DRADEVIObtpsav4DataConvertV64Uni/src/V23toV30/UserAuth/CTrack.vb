' Forwards each step of converting user tracking data from the V23 objects to the V30 ones: whole
' track-info collections, single track entries, and each entry's track setting, type counter and
' size counter. Each method passes its arguments unchanged to the same-named method of the V30
' library's V23toV30.UserAuth.CTrack and returns that result. The class keeps no state and adds no
' call order of its own.
Namespace V23toV30.UserAuth
    ''' <summary>
    ''' CTrack
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Builds a new V30 collection from the whole source list in one call.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Returns the V30 routine's Integer result unchanged; intStartIndex is passed on
            ' without any range check here.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Unlike the parameter converters, dest is taken ByVal here, so any object the V30
            ' routine creates in place of dest reaches the caller only through the return value.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ConvertTrackSetting
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
