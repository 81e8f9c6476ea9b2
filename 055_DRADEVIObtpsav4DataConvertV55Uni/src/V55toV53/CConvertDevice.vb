' Converts V55 device identity and device data into new V53 objects. Each address-book and
' user-authentication collection goes to its own converter in the Address and UserAuth namespaces.
' DeviceToV53 copies six identity fields. DataDataToV53 builds the data tree and passes the
' application options, plus the monochrome flag for tracks, to the converters that need them.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V55toV53
    Public Class CConvertDevice

        Public Shared Function DeviceToV53(ByVal _Device As DataObjectV55.CDevice) As DataObjectV53.CDevice
            Dim objDevice As New DataObjectV53.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function
        Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim objCDeviceData As New DataObjectV53.Device.CDeviceData
            ' Address is always created, even when the source has none, so callers get a non-null
            ' V53 address whose unconverted collections keep their defaults.
            objCDeviceData.Address = New DataObjectV53.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then

                'ÇRÇTÉRÉlÉNÉg
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objCDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'ÉOÉãÅ[ÉvÇ§
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objCDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'Ç§
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objCDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication stays Nothing when the source lacks it.
            If Not _DeviceData.Authentication Is Nothing Then
                objCDeviceData.Authentication = New DataObjectV53.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem build a new setting. The bulk
                ' user-select option becomes its IsNeedTrack flag, which decides how a
                ' "UserSelect" track type is mapped. The source AuthSetting is read without a
                ' Nothing check.
                objCDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    objCDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objCDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return objCDeviceData
        End Function


    End Class
End Namespace
