
' Converts V34 abbreviation address data to the V31 model. It offers both collection-level and
' single-entry entry points, in the Create/Move/ConvertItem style and as a pair of Convert
' overloads. Every call goes unchanged to the same-named DataConvertV34 V34toV31 converter.
Namespace V34toV31.Address
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The destination list is ByRef and comes with a start index; the Integer result is
        ''' whatever the delegate returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ByRef dest: the caller's variable changes only if the delegate also takes it ByRef and
        ''' assigns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The Convert overloads are chosen by argument type; this one takes the whole collection.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' Single-entry overload, returning the delegate's V31 abbreviation.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.Convert(source)
        End Function

    End Class
End Namespace
