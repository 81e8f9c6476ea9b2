' Lets callers in this assembly reach the V3.0-to-V4.0 CAbbr conversions. Each method hands its
' arguments unchanged to DataConvertV40 and returns its result, so results, exceptions and the
' handling of Nothing are all decided there.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V30toV40.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The count returned and any change to destList come from the DataConvertV40 call alone.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest travels ByRef, so a replacement object reaches the caller only if the called method
        ''' also takes it ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
