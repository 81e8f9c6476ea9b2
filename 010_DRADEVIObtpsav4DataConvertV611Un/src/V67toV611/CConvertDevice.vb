' Builds V611 device objects for the converted data. DevicetoV611 copies only the identifying
' fields of a device, and DataDatatoV611 assembles new device data by delegating each address and
' authentication part to its own converter. Sub-collections that are Nothing in the source are
' skipped, so the matching V611 members keep whatever the new object starts with.
Namespace V67toV611
    Public Class CConvertDevice
        '現在の環境を同じとする
        Public Shared Function DevicetoV611(ByVal _Device As DataObjectV611.CDevice) As DataObjectV611.CDevice

            ' Only the six identity fields below are carried into the new object. Any other
            ' property of the incoming device keeps the default of a freshly constructed V611
            ' CDevice.
            Dim objDevice As DataObjectV611.CDevice = New DataObjectV611.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice

        End Function

        Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, _
                                              ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData

            Dim objDeviceData As DataObjectV611.Device.CDeviceData = New DataObjectV611.Device.CDeviceData

            ' Address is created even when the source has no address data, so the result always
            ' has an Address object. Its three collections are filled only where the source
            ' collection exists.
            objDeviceData.Address = New DataObjectV611.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = V67toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = V67toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = V67toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is converted only when the source has one. The AuthSetting, users and
            ' tracks are then handled by separate converters.
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New DataObjectV611.Device.CAuthentication

                'Mod 2016/8/3 追加対応 --Start
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' AuthSetting is passed without a null check, so the source must carry one. The
                ' app option decides how a "UserSelect" track type is resolved. Passing Nothing as
                ' dest makes ConvertItem create a new setting.
                objDeviceData.Authentication.AuthSetting = V67toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                'Mod 2016/8/3 追加対応 --End

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Users receive both the app option and the monochrome flag, while tracks
                    ' below receive only the monochrome flag.
                    objDeviceData.Authentication.UserCollection = V67toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = V67toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return objDeviceData

        End Function

    End Class
End Namespace
