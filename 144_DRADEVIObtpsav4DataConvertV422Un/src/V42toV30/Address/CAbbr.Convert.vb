' Adds two Convert overloads to the partial V42toV30 Address.CAbbr class, one for a whole
' abbreviation collection and one for a single entry. Both forward to
' DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.Convert without a destination argument, and
' overload resolution picks between them by argument type.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V42toV30.Address
    Partial Public Class CAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.Convert(source)
        End Function

    End Class
End Namespace
