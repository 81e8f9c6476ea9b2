' Builds the V69 device objects that the converter returns. DevicetoV69 copies six identifying
' fields of a device into a new instance. DataDatatoV69 assembles the V69 device data by creating
' the address and authentication parts, then handing each source collection to its per-type
' converter in the Address and UserAuth namespaces. The application options and the monochrome
' flag are passed down to the user and track converters, and the options also steer how the track
' type is rewritten.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Namespace V66toV69
    Public Class CConvertDevice
        ''' <summary>
        ''' The parameter is already of the V69 type, and the result is a separate new instance that
        ''' carries only these six fields.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            obj.FWVersion = _Device.FWVersion
            obj.HostAddress = _Device.HostAddress
            obj.MacAddress = _Device.MacAddress
            obj.ModelName = _Device.ModelName
            obj.SysName = _Device.SysName
            obj.SysObjectId = _Device.SysObjectId
            Return obj
        End Function
        Public Shared Function DataDatatoV69(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim DeviceDataV69 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            'Address
            DeviceDataV69.Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceDataV69.Address.AbbrCollection = V66toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceDataV69.Address.GroupAbbrCollection = V66toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceDataV69.Address.ProgramKeyCollection = V66toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                DeviceDataV69.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication
                ' This option decides how a V66 track type of "UserSelect" is rewritten inside
                ' CAuthSetting.ConvertItem: True leads to "OnWithUserAuthentication", False to
                ' "None".
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as destination makes ConvertItem build a new setting. The source
                ' AuthSetting is read without a null check, so an Authentication that is present
                ' is expected to carry one.
                DeviceDataV69.Authentication.AuthSetting = V66toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Users receive the whole option object and the monochrome flag, whereas
                    ' tracks below receive only the monochrome flag.
                    DeviceDataV69.Authentication.UserCollection = V66toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceDataV69.Authentication.TrackCollection = V66toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceDataV69
        End Function

    End Class

End Namespace
