' Converts V23 address abbreviation data to the V30 model. Each call is forwarded unchanged to the
' same-named method of psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr, and its result
' is returned as is. No conversion logic or state lives here.
Namespace V23toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' Returns the Integer produced by the delegated move. destList and intStartIndex are
        ''' passed through as given, so where copying starts and what the count means are set by
        ''' that method.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As psa.v3.DataObjectV30.Device.Address.CAbbr _
                                           ) As psa.v3.DataObjectV30.Device.Address.CAbbr
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
