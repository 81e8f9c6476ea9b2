' Converts address-book abbreviation entries from V53 to V23 in two stages. The first stage, V53
' to V30, uses this assembly's converter; the second, V30 to V23, uses the converter from the v3
' library. The V30 objects are only intermediates and are never returned.
Namespace V53toV23.Address
    Public Class CAbbr


        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim v3Data As v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV69.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v3Data)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted into a new V30 collection first. Only then does the
            ' V30-to-V23 move write into destList, using intStartIndex.
            Dim v3Data As v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV69.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v3Data, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            Dim v3Item As v3.DataObjectV30.Device.Address.CAbbr = DataConvertV69.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v3Item, dest)
        End Function

    End Class

End Namespace
