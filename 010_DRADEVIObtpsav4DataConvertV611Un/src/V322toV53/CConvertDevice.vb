' Converts V322 device objects into new V53 device objects. DevicetoV53 copies a device's identity
' fields. DataDatatoV53 builds the address and authentication sections, handing each sub-part to
' its own converter. The authentication path passes the app option to the user converter and the
' monochrome flag to the track converter.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V322toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' Builds a fresh V53 device holding the six identity values copied one to one, so the
        ''' source is not changed.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
            Dim _CDevice As New DataObjectV53.CDevice
            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId
            Return _CDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            ' Each call returns a new object, and only the address and authentication sections are
            ' filled.
            Dim objDevicedata As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            '-----------------------------------------------------------
            ' 1. Address
            '-----------------------------------------------------------
            objDevicedata.Address = New DataObjectV53.Device.CAddress()
            ' The result always gets a CAddress, even when the source has no address. It then
            ' holds an empty address instead of Nothing, and its abbreviation collection is set
            ' only when the source has one.
            If ((source.Address IsNot Nothing) AndAlso _
                (source.Address.AbbrCollection IsNot Nothing)) Then
                objDevicedata.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            '-----------------------------------------------------------
            ' 2.Authentication
            '-----------------------------------------------------------
            If source.Authentication IsNot Nothing Then
                ' Authentication, unlike Address, stays Nothing when the source has none.
                objDevicedata.Authentication = New DataObjectV53.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate the setting.
                ' ConvertItem reads AuthSetting's members without a null check, so the source's
                ' AuthSetting must be present.
                objDevicedata.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' The user and track collections are optional, and a missing one leaves the
                    ' V53 collection as created by CAuthentication.
                    objDevicedata.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    objDevicedata.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return objDevicedata

        End Function
    End Class
End Namespace
