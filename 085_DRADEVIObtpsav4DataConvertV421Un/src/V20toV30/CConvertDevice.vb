' Converts a whole V2.0 device and its device data to V3.0 in one step each. Both methods delegate
' to the V20toV30 converter of the DataConvertV30 library named by this file's alias, rather than
' using the two-stage V2.3 chain.
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV30
Public Class CConvertDevice

    Public Shared Function DeviceToV30(ByVal _Device As DataObjectV20.CDevice) As DataObjectV30.CDevice
        Dim tmpL As DataObjectV30.CDevice

        tmpL = DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)

        Return tmpL
    End Function

    ''' <summary>
    ''' 機器のデータをV3.0に変換する
    ''' </summary>
    Public Shared Function DataDataToV30(ByVal source As DataObjectV20.Device.CDeviceData) As DataObjectV30.Device.CDeviceData

        Dim tmpL As DataObjectV30.Device.CDeviceData
        ' This uses the same single-step delegation as DeviceToV30, and the input is neither
        ' checked nor copied here.
        tmpL = DataConvertV30.UnityToUnity.V20toV30. _
                                  CConvertDevice.DataDataToV30(source)

        Return tmpL
    End Function


End Class
End Namespace
