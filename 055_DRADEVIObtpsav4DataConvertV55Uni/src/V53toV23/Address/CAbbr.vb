' Converts V53 address abbreviation data straight to V23 in two hops, with no V20 step: first the
' V55 library's V53 to V30 converter, then the V30 library's V30 to V23 converter.
Namespace V53toV23.Address
    Public Class CAbbr
        ''' <summary>
        ''' Theo AdminAbbr
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim d As v3.DataObjectV30.Device.Address.CAbbrCollection = Nothing
            d = v4.DataConvertV55.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(d)
        End Function
        ''' <summary>
        ''' Theo AdminAbbr
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list becomes a V30 collection first; destList and intStartIndex are
            ' used only by the V30 to V23 MoveCollection, whose Integer result is returned as is.
            Dim d As v3.DataObjectV30.Device.Address.CAbbrCollection = Nothing
            d = v4.DataConvertV55.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(d, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Theo AdminAbbr
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, _
                                           ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            Dim s As v4.DataObjectV53.Device.Address.CAbbr = source
            Dim d As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' d starts as Nothing, so the V30 abbreviation comes from the return value; dest,
            ' passed ByRef, goes unchanged to the second hop.
            d = v4.DataConvertV55.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(s, d)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(d, dest)
        End Function
    End Class
End Namespace
