' Converts address abbreviation data from the V30 model back to V20 by going through V23. This
' assembly's V30-to-V23 converter runs first, and the V23-to-V20 converter in the v2 library
' produces the result.
Namespace V30toV20.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection

        Dim v23Tmp As v2.DataObjectV23.Device.Address.CAbbrCollection = DataConvertV63.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v23Tmp)

    End Function

    ''' <summary>
    ''' The V23 collection is always built with CreateCollection, so intStartIndex only positions
    ''' items in destList; the Integer result is whatever the V23-to-V20 MoveCollection returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                            ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer

        Dim v23Tmp As v2.DataObjectV23.Device.Address.CAbbrCollection = DataConvertV63.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v23Tmp, destList, intStartIndex)

    End Function


    ''' <summary>
    ''' The V30-to-V23 step gets Nothing as its destination; only the final stage sees the caller's
    ''' ByRef dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr _
                                       , ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr

        Dim v23Item As v2.DataObjectV23.Device.Address.CAbbr = DataConvertV63.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(v23Item, dest)

    End Function

End Class
End Namespace
