' Exposes conversions of address abbreviation data from the V30 object model to the V23 model.
' Each method forwards its arguments unchanged to the matching CAbbr method of the V30toV23
' converter in DataConvertV30 and returns that method's result.
Namespace V30toV23.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and is passed on ByRef, so the callee can replace the caller's
        ''' collection. intStartIndex and the returned Integer pass through untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
