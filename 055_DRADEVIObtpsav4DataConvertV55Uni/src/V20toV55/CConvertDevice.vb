' Converts device records from V20 to V55 in two ways. The basic device identity is copied field
' by field straight into a new V55 device object. The device data goes through the V20-to-V23,
' V23-to-V30 and V30-to-V55 converters in turn. The app option and monochrome flag reach only the
' final step.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V20toV55
    Public Class CConvertDevice

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function DevicetoV55(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            ' A fresh V55 device is created on every call, and only the five identity fields below
            ' are set on it. If _Device is Nothing, the first field read throws a
            ' NullReferenceException.
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice

            '機種情報
            oDevice.FWVersion = _Device.FWVersion
            ' These values are copied directly from the V20 object with no intermediate version
            ' conversion.
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName

            ' Callers receive the new object. The V20 object passed in is only read, not modified.
            Return oDevice
        End Function

        ''' <summary>
        ''' Device data takes the full version chain, unlike DevicetoV55. The V20 app option object
        ''' is passed unchanged to the V30-to-V55 step.
        ''' </summary>
        Public Shared Function DataDatatoV55(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData
            Dim oDeviceD As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' The inner call converts V20 to V23 first, and its result is then converted to V30.
            ' The V30 object assigned here is what the final step receives.
            oDeviceD = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            ' oAppOption and IsMonochrome are used only in this last step, so the V23 and V30
            ' conversions cannot vary with them.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.CConvertDevice.DataDatatoV55(oDeviceD, oAppOption, IsMonochrome)
        End Function


    End Class
End Namespace
