' Builds new device objects for the target format from a source device and its data. DeviceTov5211
' copies only the identifying fields: firmware version, host and MAC address, model, system name
' and object id. DataDataTov5211 walks the address book and authentication parts. It passes each
' collection that is not Nothing to the Address and UserAuth converters, and hands the app option
' on to the user and auth conversions.
Imports KOAX = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports KOAXDeviceAdmin = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting

Namespace V52toV422

    Public Class CConvertDevice

        Public Shared Function DeviceTov5211(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV5211.CDevice

            Dim MyDevice As New DataObjectV5211.CDevice

            MyDevice.FWVersion = _Device.FWVersion
            MyDevice.HostAddress = _Device.HostAddress
            MyDevice.MacAddress = _Device.MacAddress
            MyDevice.ModelName = _Device.ModelName
            MyDevice.SysName = _Device.SysName
            MyDevice.SysObjectId = _Device.SysObjectId

            Return MyDevice

        End Function

        Public Shared Function DataDataTov5211(ByVal _DeviceData As KOAX.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As KOAX.CDeviceData

            Dim MyDeviceData As New KOAX.CDeviceData()

            ' The result always gets an Address object, even when the source has none, so
            ' MyDeviceData.Address is never Nothing afterwards. Each collection inside it is
            ' converted only when the source has it.
            MyDeviceData.Address = New KOAX.CAddress()
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    MyDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    MyDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    MyDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays Nothing in the result when the source has none.
            If Not (_DeviceData.Authentication Is Nothing) Then
                MyDeviceData.Authentication = New KOAX.CAuthentication()

                ' The user-select bulk option decides how CAuthSetting.ConvertItem maps a
                ' UserSelect track type. Passing Nothing as dest makes that call create a fresh
                ' setting.
                Dim needTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                MyDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, needTrack)

                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    MyDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If


                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    MyDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return MyDeviceData

        End Function

    End Class

End Namespace
