' Converts address abbreviation entries from the v3.0 model down to v2.0 in two steps. The first
' step goes from v3.0 to v2.3 using this library's converters; the second goes from v2.3 to v2.0
' using the v2.3 library's converters. Each method keeps the v2.3 object local and returns what
' the final step produces.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Imports DBv20Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DBv23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DBv30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace V30toV20.Address
    Public Class CAbbr

        Public Shared Function CreateCollection( _
                ByVal sourceList As DBv30Device.Address.CAbbrCollection) As DBv20Device.Address.CAbbrCollection

            ' The full list is converted to v2.3 before any v2.0 object is built.
            Dim dest23 As DBv23Device.Address.CAbbrCollection = DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(dest23)
        End Function

        Public Shared Function MoveCollection( _
                ByVal sourceList As DBv30Device.Address.CAbbrCollection, _
                ByRef destList As DBv20Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' A fresh v2.3 collection is still built here. Only the final step writes into the
            ' caller's destList at intStartIndex, and its integer result is returned unchanged.
            Dim dest23 As DBv23Device.Address.CAbbrCollection = DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(dest23, destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As DBv30Device.Address.CAbbr, ByRef dest As DBv20Device.Address.CAbbr) As DBv20Device.Address.CAbbr
            Dim dest23 As DBv23Device.Address.CAbbr

            ' Passing Nothing leaves creation of the v2.3 item to the first step, and the caller's
            ' ByRef dest is forwarded only to the v2.3-to-v2.0 step.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(dest23, dest)
        End Function



    End Class
End Namespace
