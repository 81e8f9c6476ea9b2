' Converts V4.2 user-authentication track data to V3.0: whole track collections, single track
' entries, and the track setting with its type and size counters. Each method forwards its
' arguments to the same-named method of the V42toV30 UserAuth CTrack converter under UnityToUnity
' and returns that result as is. Behavior on empty or Nothing input is therefore whatever that
' converter does.
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV30.UserAuth

    Public Class CTrack

#Region "Track"

        ''' <summary>
        ''' Produces the V3.0 collection from the whole source list in one call, whereas
        ''' MoveCollection writes into a destination the caller supplies.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return CreateCollection
        End Function

        ''' <summary>
        ''' destList is ByRef, so the caller's variable follows any replacement the converter makes.
        ''' intStartIndex and the Integer result pass through unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return MoveCollection
        End Function

        ''' <summary>
        ''' Unlike the other converters in this class, dest is ByVal here. If the converter replaces
        ''' it, only the returned object carries the new instance, so callers should use the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertItem(source, dest)

            Return ConvertItem
        End Function

#End Region

#Region "System.ConvertTrackSetting"

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ConvertTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)

            Return ConvertTrackSetting
        End Function

        ''' <summary>
        ''' Takes the same parameter types as CUser.ConvertTypeCounter but routes to the CTrack
        ''' converter, so the two entry points are not interchangeable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

            Return ConvertTypeCounter
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

            Return ConvertSizeCounter
        End Function

#End Region

    End Class

End Namespace
