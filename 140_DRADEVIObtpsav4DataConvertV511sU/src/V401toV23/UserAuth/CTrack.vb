' Converts V401 track information into DataObjectV23 objects by passing each call straight to the
' same-named method of UnityToUnity.V401toV23.UserAuth.CTrack. DataObjectV20 aliases the V401
' source namespace, and DataObjectV11 aliases the destination. No fields are held, so the
' collection, item and parameter conversions can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401toV23.UserAuth
    Public Class CTrack
#Region "Create Instance"

        ''' <summary>
        ''' The collection comes back from the forwarded CreateCollection as it is, so that method
        ''' decides how a null or empty sourceList is handled.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV11.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

#End Region

#Region "Move to"

        ''' <summary>
        ''' destList is ByRef, so a rebinding by the forwarded call reaches the caller. The Integer
        ''' result is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV11.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "Public Convert"

        ''' <summary>
        ''' dest is ByVal here, so the caller's variable is never rebound. A newly created object
        ''' reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV11.Device.UserAuth.CTrackInfo) As DataObjectV11.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

#End Region

#Region "Parameter Convertion"

        ''' <summary>
        ''' dest is ByRef, unlike in ConvertItem, so a rebinding by the forwarded call reaches the
        ''' caller's variable as well as the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV11.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV11.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function


        ''' <summary>
        ''' The same ByRef pass-through applies, for the type counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV11.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV11.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' The same ByRef pass-through applies, for the size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV11.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV11.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

#End Region


    End Class
End Namespace
