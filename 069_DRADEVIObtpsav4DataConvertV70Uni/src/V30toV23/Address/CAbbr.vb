Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V30toV23.Address
    ''' <summary>
    ''' Every call goes unchanged to the DataConvertV30 v3.0 to v2.3 address converter. The V30toV20
    ''' address chain uses this class as its first hop.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' v3.0 Object List create to v2.3 Object List
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' v3.0 List convert and move destination List to v2.3
        ''' recovers earlier Address setting.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is passed by reference straight through, so any replacement made by the
            ' inner converter is visible to the caller.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' v3.0 Object convert to v2.3 Object
        ''' recovers earlier Address setting.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class

End Namespace
