' Converts a V34 device and its device data to the V23 model by handing each call to the matching
' method of DataConvertV34.UnityToUnity.V34toV23.CConvertDevice and returning that result as is.
' No mapping of its own is done here.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version23 = DRADEVIO.bt.psa.v2

Namespace V34toV23
''' <summary>
''' DeviceクラスをV34からV23に変換する
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV34.CDevice _
                                      ) As Version23.DataObjectV23.CDevice

        ' The object returned is exactly what the delegated converter produced, with nothing added
        ' or changed.
        Dim dest As Version23.DataObjectV23.CDevice = DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DeviceToV23(_Device)
        DeviceToV23 = dest
    End Function

    Public Shared Function DataDataToV23(ByVal source As DataObjectV34.Device.CDeviceData _
                                        ) As Version23.DataObjectV23.Device.CDeviceData

        Dim dest As Version23.DataObjectV23.Device.CDeviceData = DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DataDataToV23(source)
        DataDataToV23 = dest
    End Function
End Class
End Namespace
