' Converts V53 address abbreviation entries and collections to the V23 model in two hops, V53 to
' V30 and then V30 to V23. The second hop uses the converter from the v3 DataConvertV30 library,
' not the one under DataConvertV54 that the V53toV20 classes use. The class holds no fields.
Imports V2DeviceAddress = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V30DeviceAddress = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V53DeviceAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Imports V30ConvertV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address
Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.Address

Namespace V53toV23.Address
Public Class CAbbr
    '------------------------------------------------------------------------------------------
    ' CAbbr
    '------------------------------------------------------------------------------------------

    ' CAbbrCollection： CreateCollection
    Public Shared Function CreateCollection(ByVal sourceList As V53DeviceAddress.CAbbrCollection) As V2DeviceAddress.CAbbrCollection

        Dim s5 As V30DeviceAddress.CAbbrCollection = V53ConvertV30.CAbbr.CreateCollection(sourceList)

        Return V30ConvertV23.CAbbr.CreateCollection(s5)

    End Function

    ' CAbbrCollection： MoveCollection
    Public Shared Function MoveCollection(ByVal sourceList As V53DeviceAddress.CAbbrCollection, _
                                          ByRef destList As V2DeviceAddress.CAbbrCollection, _
                                          ByVal intStartIndex As Integer _
                                          ) As Integer

        ' A whole V30 collection is built first. Only the V30-to-V23 move touches destList,
        ' placing entries from intStartIndex, and its integer result is returned.
        Dim s5 As V30DeviceAddress.CAbbrCollection = V53ConvertV30.CAbbr.CreateCollection(sourceList)

        Return V30ConvertV23.CAbbr.MoveCollection(s5, destList, intStartIndex)

    End Function

    ' CAbbr
    Public Shared Function ConvertItem(ByVal source As V53DeviceAddress.CAbbr, _
                                       ByRef dest As V2DeviceAddress.CAbbr _
                                       ) As V2DeviceAddress.CAbbr

        Dim s3 As V53DeviceAddress.CAbbr = source
        ' The V30 stage gets Nothing as its destination, while the caller's ByRef dest goes
        ' unchecked to the V30-to-V23 stage.
        Dim s4 As V30DeviceAddress.CAbbr = V53ConvertV30.CAbbr.ConvertItem(s3, Nothing)

        Return V30ConvertV23.CAbbr.ConvertItem(s4, dest)

    End Function

End Class
End Namespace
