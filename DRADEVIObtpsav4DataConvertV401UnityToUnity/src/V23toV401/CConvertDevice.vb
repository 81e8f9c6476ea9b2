' Converts a whole V23 device, or only its device data, to V4.01 by running the V23toV40
' conversion and feeding its result to the V40toV401 conversion.
Imports SrcObj = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V40Obj = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V401Obj = DRADEVIO.bt.psa.v4.DataObjectV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV40
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401

Namespace V23toV401
    ''' <summary>V23 data to V4.01: first to V4.0 (V23toV40), then V40toV401.</summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV401(ByVal _Device As SrcObj.CDevice) As V401Obj.CDevice
            ' The V4.0 device exists only as the intermediate and is not kept.
            Return Own.CConvertDevice.DeviceToV401(First.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV401(ByVal source As SrcObj.Device.CDeviceData) As V401Obj.Device.CDeviceData
            Return Own.CConvertDevice.DataDataToV401(First.CConvertDevice.DataDataToV40(source))
        End Function

    End Class
End Namespace
