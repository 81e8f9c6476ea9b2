Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex are forwarded as received. The count returned, and any
        ''' entries changed, come from DataConvertV40.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DataObjectV31.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert is overloaded: a collection argument binds to this form and a single CAbbr to
        ''' the next one. The choice is made at compile time from the argument's type, and each form
        ''' forwards to the matching DataConvertV40 overload.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(sourceList)
        End Function

        Public Shared Overloads Function Convert(ByVal source As DataObjectV40.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(source)
        End Function
    End Class
End Namespace
