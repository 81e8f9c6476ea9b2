' Builds V72 device objects from V41 ones. DevicetoV72 copies the device identity fields.
' DataDatatoV72 converts the address book and authentication data by handing each sub-collection
' to its own converter class, and skips any part that is Nothing in the source.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V41_Device_Address = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V41toV72.Address
Imports V41_Device_Auth = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V41toV72.UserAuth
Imports V72_Device_Auth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth


Namespace V41toV72
    Public Class CConvertDevice

        Public Shared Function DevicetoV72(ByVal _Device As bt.psa.v4.DataObjectV41.CDevice) As bt.psa.v4.DataObjectV72.CDevice
            Dim _DeviceV72 As New bt.psa.v4.DataObjectV72.CDevice

            ' Only these six identity fields are carried over to the new device.
            _DeviceV72.FWVersion = _Device.FWVersion
            _DeviceV72.HostAddress = _Device.HostAddress
            _DeviceV72.MacAddress = _Device.MacAddress
            _DeviceV72.ModelName = _Device.ModelName
            _DeviceV72.SysName = _Device.SysName
            _DeviceV72.SysObjectId = _Device.SysObjectId

            Return _DeviceV72
        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As bt.psa.v4.DataObjectV41.Device.CDeviceData, ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV72.Device.CDeviceData
            Dim _DeviceDataV72 As New bt.psa.v4.DataObjectV72.Device.CDeviceData

            'Address
            _DeviceDataV72.Address = New bt.psa.v4.DataObjectV72.Device.CAddress '2011/08/29 #71 Add
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV72.Address.AbbrCollection = V41_Device_Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV72.Address.GroupAbbrCollection = V41_Device_Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV72.Address.ProgramKeyCollection = V41_Device_Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataV72.Authentication = New bt.psa.v4.DataObjectV72.Device.CAuthentication
                ' Passing Nothing as the target makes ConvertItem create a fresh V72 setting. The
                ' source AuthSetting must be present, since ConvertItem reads it without a check.
                _DeviceDataV72.Authentication.AuthSetting = V41_Device_Auth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only for the user collection conversion.
                    _DeviceDataV72.Authentication.UserCollection = V41_Device_Auth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV72.Authentication.TrackCollection = V41_Device_Auth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataV72
        End Function

    End Class
End Namespace
