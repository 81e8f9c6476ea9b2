' Converts V64 usage tracking data to V23: entries, collections, the tracking setting, and the
' type and size counters. Each method runs the V64-to-V30 converter and hands its result to the
' matching V30-to-V23 converter in the v3 namespace. Nothing is passed as the first stage's
' destination, so only the second stage sees the caller's target.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.UserAuth

Namespace V64toV23.UserAuth
    Public Class CTrack

#Region "CollectionConvert"
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                   V64toV30.UserAuth.CTrack.CreateCollection(sourceList))

        End Function
        ''' <summary>
        ''' The first stage always converts the whole of sourceList. Moving into destList from
        ''' intStartIndex happens in the second stage, whose integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                   V64toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function
#End Region

#Region "ItemConvert"
        ''' <summary>
        ''' dest is ByVal here, so if the second stage replaces it, the caller's variable still does
        ''' not change. Read the return value instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                   V64toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function
#End Region

#Region "TrackSetting"
        ''' <summary>
        ''' Unlike ConvertItem, dest is ByRef here, and it is handed unchanged to the V30-to-V23
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                   V64toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function
#End Region

#Region "TypeCounter"
        ''' <summary>
        ''' The type counter follows the same two-step chain, with a temporary V30 counter between
        ''' the stages.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                   V64toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        End Function
#End Region

#Region "SizeCounter"
        ''' <summary>
        ''' Size counters follow the same two steps. The V30 counter is a temporary passed only to
        ''' the final stage.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                    V64toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        End Function
#End Region
    End Class

End Namespace
