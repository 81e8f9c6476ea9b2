' Turns a 5.2 device and its device data into their 2.0 forms. The device is copied field by field
' into a new 2.0 object, while device data passes through the 5.2 to 3.0, 3.0 to 2.3 and 2.3 to
' 2.0 converters in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV52

Namespace v52toV20

    Public Class CConvertDevice

#Region "Unity to Unity Version"

        ''' <summary>
        ''' Copies only the six identification fields below. Any other property of the 2.0 device
        ''' keeps the value the new object starts with.
        ''' </summary>
        Public Overloads Shared Function DeviceToV20(ByVal _Device As CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice


            Dim source As CDevice = _Device
            '  Convert from Version 5.2 to version 2.0 (dest)
            Dim dest As New DRADEVIO.bt.psa.v2.DataObject.CDevice
            dest.FWVersion = source.FWVersion
            dest.HostAddress = source.HostAddress
            dest.MacAddress = source.MacAddress
            dest.ModelName = source.ModelName
            dest.SysName = source.SysName
            dest.SysObjectId = source.SysObjectId
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.CDevice = dest
            Return dtoV20



        End Function

        ''' <summary>
        ''' The application options reach only the 5.2 to 3.0 step. The later steps convert from the
        ''' previous result alone.
        ''' </summary>
        Public Overloads Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            Dim dtoV30 As v3.DataObjectV30.Device.CDeviceData
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Dim dtoV23 As v2.DataObjectV23.Device.CDeviceData
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(dtoV30)
            Dim dtoV20 As v2.DataObject.Device.CDeviceData
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dtoV23)
            Return dtoV20

        End Function

#End Region


    End Class

End Namespace
