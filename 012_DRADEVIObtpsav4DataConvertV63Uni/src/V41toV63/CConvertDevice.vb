' Builds V63 device objects from V41 ones. DevicetoV63 copies the device's identity fields into a
' new object. DataDatatoV63 assembles the V63 device data by handing each address and
' authentication collection to its own converter. Any part that is Nothing in the source is
' skipped, so the new object's own value for it remains.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting


Namespace V41toV63
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity fields below are carried over; every other member of the new
        ''' object keeps the value its constructor gave it.
        ''' </summary>
        Public Shared Function DevicetoV63(ByVal _Device As DataObjectV41.CDevice) As DataObjectV63.CDevice

            Dim objDevice As New DataObjectV63.CDevice


            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        ''' <summary>
        ''' Models/Device/DeviceData[CDeviceData]クラスをDeviceV41からDeviceV63へ変換する
        ''' </summary>
        ''' <param name="_DeviceData">
        ''' 参照型（Models/Device/DeviceData[CDeviceData]
        ''' </param>
        ''' <returns>変換後のModels/Device/DeviceData[CDeviceData]</returns>
        Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV63.Device.CDeviceData

            Dim oDeviceDataV63 As New DataObjectV63.Device.CDeviceData
            ' Address is created unconditionally, so the result always has one even when the V41
            ' data had none. Its collections are replaced only when the source has them.
            oDeviceDataV63.Address = New DataObjectV63.Device.CAddress()

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDeviceDataV63.Address.AbbrCollection = Address.CAbbr.CreateCollection( _
                        _DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDeviceDataV63.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert( _
                        _DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDeviceDataV63.Address.ProgramKeyCollection = Address.CProgramKey.Convert( _
                        _DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' -- #5303 Start #
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication, unlike Address, is created only when the source has it.
                oDeviceDataV63.Authentication = New DataObjectV63.Device.CAuthentication()
                ' Nothing is passed as dest, so ConvertItem creates a fresh V63 setting. The
                ' source AuthSetting is read directly and must therefore exist whenever
                ' Authentication does.
                oDeviceDataV63.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Of the converters called here, only the user collection converter also
                    ' receives the application options.
                    oDeviceDataV63.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                                                _DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceDataV63.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                                                 _DeviceData.Authentication.TrackCollection)
                End If
            End If
            ' -- #5303 End #
            Return oDeviceDataV63

        End Function

    End Class
End Namespace
