Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V50toV20
    ''' <summary>
    ''' Converts device records from the V5.0 format to V2.0.
    ''' </summary>
    Public Class CConvertDevice

#Region "Convert from CDevice to CDevice of another version"

        ''' <summary>
        '''  Convert device in V5.0 to V2.0
        ''' </summary>
        ''' <param name="_Device">the source device convert from</param>
        ''' <returns>New device</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV50.CDevice) As V20.CDevice
            ' Only the six identity fields below are copied. Every other member of the V2.0 device
            ' keeps the value the new object starts with. A Nothing _Device fails on the first
            ' read.
            Dim oResult As New V20.CDevice
            With oResult
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            'boundary convert to new version
            Return oResult
        End Function
#End Region

#Region "Convert from DataData to DataData of another version"
        ''' <summary>
        ''' Convert from device data v5.0 to v2.0
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption) As V20.Device.CDeviceData
            ' Runs innermost first: V5.0 to V3.0, then V3.0 to V2.3, then V2.3 to V2.0. oAppOption
            ' reaches only the first step.
            Return V23toV20.CConvertDevice.DataDataToV23( _
                        V30toV23.CConvertDevice.DataDataToV23( _
                            V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

#End Region

    End Class
End Namespace
