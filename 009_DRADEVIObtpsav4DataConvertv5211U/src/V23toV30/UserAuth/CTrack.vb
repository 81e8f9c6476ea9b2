' Exposes the V23-to-V30 conversions for track entries, track collections, track settings and the
' type and size counters under this project's own namespace. Each method forwards its arguments
' unchanged to the same-named method of the same-named class in the v3 UnityToUnity converter. No
' state is kept, so the methods are independent and can be called in any order. Results, Nothing
' handling and exceptions are exactly those of the v3 converter.
Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Keep the fully qualified v3 path in every method: the target class has this class's name, so
    ''' a shorter reference could bind back to this class and recurse.
    ''' </summary>
    Public Class CTrack

#Region "Unity to Unity"
        ''' <summary>
        ''' CTrackInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The whole V30 collection comes straight from the v3 CreateCollection, so no
            ' destination is needed here.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CTrackInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        ''' <param name="destList">CTrackInfoCollection</param>
        ''' <param name="intStartIndex">int</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' sourceList, destList and intStartIndex pass through untouched, and the integer
            ' returned is whatever the v3 MoveCollection reports.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CTrackInfo
        ''' </summary>
        ''' <param name="source">CTrackInfo</param>
        ''' <param name="dest">CTrackInfo</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Unlike the other converters here, dest is taken ByVal, so the caller's variable is
            ' never replaced by this call; read the converted item from the return value.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CTrackSetting
        ''' </summary>
        ''' <param name="source">CTrackSetting</param>
        ''' <param name="dest">CTrackSetting</param>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef and handed on as it is, so the caller may pass Nothing or an existing
            ' V30 setting, as far as the v3 converter accepts it.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        ''' <param name="source">CTypeCounter</param>
        ''' <param name="dest">CTypeCounter</param>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Same pass-through as the track setting; the return value is the v3 converter's
            ' result.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        ''' <param name="source">CSizeCounter</param>
        ''' <param name="dest">CSizeCounter</param>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Same pass-through for the size counter; dest is forwarded by reference.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class

End Namespace
