' Exposes the V42-to-V31 conversions for tracking data as shared functions that pass their
' arguments straight on and return the result unchanged, adding no checks or defaults of their
' own. No state is kept between calls, so the methods can be used in any order; collections go
' through CreateCollection or MoveCollection and single records through ConvertItem.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V42toV31.UserAuth

    ''' <summary>
    ''' Targets V31 types; v3.DataObjectV31 resolves through the enclosing DRADEVIO.bt.psa
    ''' namespace. Every method forwards to the same-named member in DataConvertV42.
    ''' </summary>
    Public Class CTrack

#Region "'Protected Methods CTrack"

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' The start index and the Integer result pass through untouched, so their meaning and
        ''' valid range are decided entirely by the target member; destList is ByRef, so a
        ''' collection assigned to it there can replace the caller's variable.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal, so the caller's own variable is never
        ''' reassigned by this call; rely on the returned object rather than on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV31.Device.UserAuth.CTrackInfo) As v3.DataObjectV31.Device.UserAuth.CTrackInfo

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' dest is ByRef here and in both counter converters below, so the caller can see a
        ''' replaced object through dest as well as through the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV42.UnityToUnity.V42toV31.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class

End Namespace
