' Exposes the V42-to-V322 conversions for tracking data as shared pass-through functions:
' collections through CreateCollection or MoveCollection, single records through ConvertItem, and
' setting and counter parts through their own converters. No state is kept, so the calls can be
' made in any order, and every result is returned unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.UserAuth

    Public Class CTrack

#Region "'Protected Methods CTrack"

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' The start index and the Integer result are passed through unread; destList is ByRef, so
        ''' a collection swapped in by the forwarded call can replace the caller's variable.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' dest is ByVal, unlike the setting and counter converters, so the caller's variable is
        ''' never reassigned; use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' This converter and both counter converters below take dest ByRef, so an object rebuilt
        ''' downstream is visible through dest as well as through the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV42.UnityToUnity.V42toV322.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class

End Namespace
