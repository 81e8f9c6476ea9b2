Namespace V53toV20

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only these six identity fields into a new V20 device. No other V53 data is
        ''' carried over. _Device must not be Nothing, or reading its fields throws a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Dim vDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice
            With vDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return vDevice
        End Function
        ''' <summary>
        ''' Convert Device Data to V20 (for Application)
        ''' </summary>
        ''' <param name="source">Device Data of V53</param>
        ''' <param name="oAppOption">Plug-In Option</param>
        ''' <remarks>If no need Plug-In Option, please Set Plug-In Option is Nothing</remarks>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' oAppOption is used only by the V53toV30 step. The V30toV23 and V23toV20 steps
            ' receive just the previous result, so the plug-in option affects the data once, at
            ' the start.
            Dim vDeviceDataV20 As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            Dim vDeviceDataV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData

            'Convert Data Class to Data OBject
            vDeviceDataV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            'Convert Data OBject to Data Class
            vDeviceDataV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(vDeviceDataV23)

            Return vDeviceDataV20
        End Function

    End Class

End Namespace
