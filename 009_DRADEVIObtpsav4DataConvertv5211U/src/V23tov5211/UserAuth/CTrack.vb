' Converts V23 track collections, track entries, track settings and the type and size counters to
' v5211. Every method is a two-hop chain: the V23-to-V30 converter runs first, and its V30 output
' becomes the source for the same-named V30-to-v5211 method. Caller destinations reach only the
' second hop, because the first hop receives Nothing or no destination at all. No state is kept
' between calls.
Namespace V23tov5211.UserAuth
    Public Class CTrack

#Region "Unity to Unity"
        ''' <summary>
        ''' CTrackInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            ' The whole V23 collection becomes a V30 collection before the v5211 step starts, so a
            ' failure in the first hop means the v5211 CreateCollection is never called.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' CTrackInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        ''' <param name="destList">CTrackInfoCollection</param>
        ''' <param name="intStartIndex">int</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The V30 collection is built with CreateCollection rather than MoveCollection, so
            ' destList and intStartIndex matter only to the v5211 MoveCollection, which also
            ' supplies the returned integer.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CTrackInfo
        ''' </summary>
        ''' <param name="source">CTrackInfo</param>
        ''' <param name="dest">CTrackInfo</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV5211.Device.UserAuth.CTrackInfo) As v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            ' Casting Nothing to the V30 CTrackInfo type gives the argument that static type for
            ' overload resolution. Because dest is ByVal, the caller's variable is not replaced,
            ' and only the return value carries the result.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, CType(Nothing, v3.DataObjectV30.Device.UserAuth.CTrackInfo)), dest)
        End Function

        ''' <summary>
        ''' CTrackSetting
        ''' </summary>
        ''' <param name="source">CTrackSetting</param>
        ''' <param name="dest">CTrackSetting</param>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting

            ' Nothing as the V30 destination keeps the caller's dest out of the first hop; dest is
            ' passed by reference to the v5211 ConvertTrackSetting.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        ''' <param name="source">CTypeCounter</param>
        ''' <param name="dest">CTypeCounter</param>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            ' Same two-hop order as the track setting, with the v5211 converter's output returned.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        ''' <param name="source">CSizeCounter</param>
        ''' <param name="dest">CSizeCounter</param>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            ' Same two-hop order for the size counter, and dest again reaches only the v5211
            ' stage.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
#End Region

    End Class

End Namespace
