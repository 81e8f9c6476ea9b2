' Builds V42 device objects from V71 ones. DeviceToV42 copies six identifying fields into a new
' device. DataDataToV42 builds new device data: each address book collection goes to its own
' converter only when present, and authentication is converted only when the source has it, with
' an application option deciding how a user-selected track mode is mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common


Namespace V71toV42
    Public Class CConvertDevice

#Region " Device "
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            ' Only these six properties are set; every other V42 device property keeps whatever
            ' the new object starts with.
            Dim resultDevice = New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            }

            Return resultDevice
        End Function
#End Region

#Region " DeviceData "

        Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData _
                                             , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim resultDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            ' Address is always created, even when the source has none, so the result carries an
            ' empty address part rather than Nothing. Each collection skipped below keeps the
            ' value the new CAddress starts with.
            resultDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAddress
            Dim Flag As Boolean
            Dim temp As DataObjectV42.Device.UserAuth.CAuthSetting

            '-  Address
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    resultDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    resultDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    resultDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '-  Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                resultDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAuthentication
                ' The user-select bulk option becomes IsNeedTrack in CAuthSetting.ConvertItem.
                ' There it turns a UserSelect track type into OnWithUserAuthentication when True
                ' and into None when False. _AppOption must therefore not be Nothing whenever
                ' authentication is present.
                Flag = _AppOption.BulkFunctionConvertUserSelect
                ' Resetting temp to Nothing makes ConvertItem create a fresh V42 setting.
                ' AuthSetting itself is converted without a Nothing check.
                temp = Nothing
                resultDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, temp, Flag)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    resultDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    resultDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return resultDeviceData
        End Function

#End Region

End Class
End Namespace
