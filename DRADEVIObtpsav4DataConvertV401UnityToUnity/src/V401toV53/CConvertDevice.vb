' Entry points that turn V401 device records into V53 ones. DevicetoV53 copies the device's
' identity fields into a new V53 device. DataDatatoV53 builds the address and authentication parts
' by passing each sub-collection to its own converter and placing the results in a new V53 object.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V401toV53

    Public Class CConvertDevice
        '******************************************************************************
        'Class	        CConvertDevice Class
        'Brief	        Convert CDevice object V4 to V5
        '******************************************************************************
        Public Shared Function DevicetoV53(ByVal _Device As V401.CDevice) As V53.CDevice
            ' Only these six identity fields are carried over; every other member keeps the V53
            ' constructor's value.
            Dim _CDevice As V53.CDevice = New V53.CDevice

            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId
            Return _CDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal _DeviceData As V401.Device.CDeviceData, ByVal _AppOption As CAppOption) As V53.Device.CDeviceData

            Dim _CDeviceData As New V53.Device.CDeviceData
            With _CDeviceData
                ' Address is always created, even when the source has none, so the result never
                ' lacks an address block, though it may be empty.
                .Address = New V53.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    ' A collection is converted only when the source has one; otherwise that V53
                    ' member stays as constructed.
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
                ' Authentication, unlike Address, is left at its constructed value when the source
                ' has none.
                If _DeviceData.Authentication IsNot Nothing Then
                    .Authentication = New V53.Device.CAuthentication
                    ' Passing Nothing as the destination makes ConvertItem create a new setting.
                    ' The source AuthSetting is not null-checked and must exist.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' The app option is used only here, passed on to the user conversion.
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
            End With
            Return _CDeviceData
        End Function

    End Class

End Namespace
