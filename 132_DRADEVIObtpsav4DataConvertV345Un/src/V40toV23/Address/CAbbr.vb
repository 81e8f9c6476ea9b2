' Converts version 4.0 address abbreviation objects and collections to version 2.3 in two steps.
' The V40toV30 converter in v4.DataConvertV345 produces a v3.0 object, and the V30toV23 converter
' then turns that into the v2.3 result, receiving the caller's destination where one exists.
Namespace V40toV23.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim temp As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV345.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV23.Address.CAbbr.CreateCollection(temp)
        End Function

        Public Shared Function MoveCollection(sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' The full source is converted into a temporary v3.0 collection first. The V30toV23
            ' stage then moves it into destList from intStartIndex and returns its Integer.
            Dim temp As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV345.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV23.Address.CAbbr.MoveCollection(temp, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(source As v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            Dim temp As v3.DataObjectV30.Device.Address.CAbbr = UnityToUnity.V40toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return V30toV23.Address.CAbbr.ConvertItem(temp, dest)
        End Function

    End Class
End Namespace
