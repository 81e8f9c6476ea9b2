' Turns V50 device objects into V70 ones. DevicetoV70 copies device identity fields into a new V70
' CDevice. DataDatatoV70 builds new V70 device data and hands each address and authentication part
' to its converter in the UnityToUnity.V50toV70 namespaces, passing the app option and the
' monochrome flag on to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV70


Namespace V50toV70
Public Class CConvertDevice


    ''' <summary>
    ''' Copies firmware version, host address, MAC address, model name, system name and system
    ''' object id one for one; no other device field is set here.
    ''' </summary>
    Public Shared Function DevicetoV70(_Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As CDevice
        Return New CDevice() With {
             .FWVersion = _Device.FWVersion,
             .HostAddress = _Device.HostAddress,
             .MacAddress = _Device.MacAddress,
             .ModelName = _Device.ModelName,
             .SysName = _Device.SysName,
             .SysObjectId = _Device.SysObjectId
         }
    End Function

    Public Shared Function DataDatatoV70(_DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData

        Dim _DeviceDataTmp As DataObjectV70.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData

        ' The V70 Address object is created in every case, so the result has an address container
        ' even when the source has none. Each address collection is set only when the matching
        ' source collection is not Nothing, and otherwise keeps the value the new CAddress gives
        ' it.
        _DeviceDataTmp.Address = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAddress
        If _DeviceData.Address Is Nothing = False Then

            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                _DeviceDataTmp.Address.AbbrCollection = UnityToUnity.V50toV70.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                _DeviceDataTmp.Address.GroupAbbrCollection = UnityToUnity.V50toV70.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then

                _DeviceDataTmp.Address.ProgramKeyCollection = UnityToUnity.V50toV70.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication, unlike Address, is created only when the source has one; otherwise it
        ' keeps whatever the new V70 CDeviceData holds.
        If _DeviceData.Authentication Is Nothing = False Then
            _DeviceDataTmp.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAuthentication

            ' AuthSetting is converted with Nothing as dest, so no existing V70 setting is reused.
            ' Unlike the collections below, it is not checked for Nothing first.
            _DeviceDataTmp.Authentication.AuthSetting = UnityToUnity.V50toV70.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                ' IsMonochrome reaches both the user and the track converters, while oAppOption
                ' reaches only the user converter.
                _DeviceDataTmp.Authentication.UserCollection = UnityToUnity.V50toV70.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                                                                    oAppOption, _
                                                                                                                    IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                _DeviceDataTmp.Authentication.TrackCollection = UnityToUnity.V50toV70.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _DeviceDataTmp
    End Function

End Class
End Namespace
