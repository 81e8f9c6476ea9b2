' Offers V401-to-V20 address abbreviation conversion here by forwarding each call unchanged to the
' CAbbr class under DataConvertV401.UnityToUnity.V401toV20, which does all the work. This class
' adds no logic or state, and the import gives the V20 data object namespace the alias
' DataObjectV20.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V401toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV20.Device.Address.CAbbrCollection
            Dim list As DataObjectV20.Device.Address.CAbbrCollection = _
             DataConvertV401.UnityToUnity.V401toV20.Address.CAbbr.CreateCollection(sourceList)

            Return list
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection _
         , ByRef destList As DataObjectV20.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList stays ByRef through the call, so if the delegate replaces it, the caller
            ' sees the new collection.
            Return DataConvertV401.UnityToUnity.V401toV20.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr _
         , ByRef dest As DataObjectV20.Device.Address.CAbbr) As DataObjectV20.Device.Address.CAbbr
            Return DataConvertV401.UnityToUnity.V401toV20.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
