Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40

''' <summary>
''' Whole-device conversion goes to the separate V40 converter library, not through the V23 and V30
''' chain that the item converters here use.
''' </summary>
Public Class CConvertDevice

    Public Shared Function DeviceToV40(_Device As DataTypeV20.CDevice) As DataTypeV40.CDevice

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DeviceToV40(_Device)

    End Function

	''' <summary>
	''' Takes only the device data, without the CDevice wrapper; the arguments pass through
	''' unchanged.
	''' </summary>
	Public Shared Function DataDataToV40(source As DataTypeV20.Device.CDeviceData) As DataTypeV40.Device.CDeviceData

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DataDataToV40(source)

    End Function

End Class

End Namespace
