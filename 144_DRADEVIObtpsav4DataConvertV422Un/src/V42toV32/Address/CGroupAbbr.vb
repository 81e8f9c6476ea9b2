' Converts group address entries of type CGroupAbbr from the V42 model to the V32 model. Both
' overloads forward to DataConvertV42.UnityToUnity.V42toV32.Address.CGroupAbbr.Convert and return
' its result as is. One overload takes a whole collection and the other a single item. The class
' holds no state.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.T4C
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address

Namespace V42toV32.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' The collection overload returns a newly built V32 collection. The item overload below
        ''' returns one converted entry.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV32.Device.Address.CGroupAbbrCollection
            Dim destList As DataObjectV32.Device.Address.CGroupAbbrCollection = DataConvertV42.UnityToUnity.V42toV32.Address.CGroupAbbr.Convert(sourceList)

            Return destList
        End Function
        Public Overloads Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV32.Device.Address.CGroupAbbr
            Dim dest As DataObjectV32.Device.Address.CGroupAbbr = DataConvertV42.UnityToUnity.V42toV32.Address.CGroupAbbr.Convert(source)

            Return dest

        End Function

    End Class
End Namespace
