' Converts address abbreviation entries from V3.1 to V2.3 in two steps, V3.1→V3.0 and then
' V3.0→V2.3. The V3.0 object is held in a local variable between the two steps.
Namespace V31toV23.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' v23Eml holds the intermediate V3.0 collection, not a V2.3 one.
            Dim v23Eml As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v23Eml)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The V3.0 step uses CreateCollection. Only the V2.3 step works on destList, using
            ' intStartIndex, and it supplies the returned Integer.
            Dim v23Eml As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v23Eml, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            ' The V3.0 step gets Nothing as its destination, and dest reaches only the V2.3 step.
            Dim RetAbbr As DataObjectV30.Device.Address.CAbbr = DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(RetAbbr, dest)
        End Function
    End Class
End Namespace
