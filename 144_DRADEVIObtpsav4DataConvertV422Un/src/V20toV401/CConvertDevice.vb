Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401

''' <summary>
''' Entry point for V20 to V4.01 device data; both calls go straight to the V4.01 converter, with no
''' step through V23 or V30.
''' </summary>
Public Class CConvertDevice

#Region "Converter"

	Public Shared Function DeviceToV401(_Device As DataTypeV20.CDevice) As DataTypeV40101.CDevice

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DeviceToV401(_Device)

	End Function

	''' <summary>
	''' Converts only the device data, without the CDevice wrapper that DeviceToV401 takes.
	''' </summary>
	Public Shared Function DataDataToV401(source As DataTypeV20.Device.CDeviceData) As DataTypeV40101.Device.CDeviceData

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DataDataToV401(source)

	End Function

#End Region

End Class

End Namespace
