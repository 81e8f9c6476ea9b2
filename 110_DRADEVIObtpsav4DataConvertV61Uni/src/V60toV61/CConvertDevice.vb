' Builds V61 device objects from device data, starting each result from a new instance and copying
' only selected parts. DeviceToV61 copies the identity fields of a device. DataDataToV61 assembles
' device data by handing the address collections and the authentication settings, users and tracks
' to the per-type converters in the Address and UserAuth namespaces. Application options and the
' monochrome flag are passed through to the user and track converters, and one option decides how
' the authentication converter maps the user-select track mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Feature
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.[Option]
Namespace V60toV61
    Public Class CConvertDevice
        ''' <summary>
        ''' V61 CDevice -> V61 CDevice
        ''' </summary>
        ''' <param name="_Device">取得元</param>
        ''' <returns>取得後のCDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV61(ByVal _Device As DataObjectV61.CDevice) As DataObjectV61.CDevice
            ' The source is already V61, and a new object is returned rather than the caller's
            ' instance. Only these six fields are carried over; every other field keeps the
            ' constructor's default.
            Dim objOutDevice As DataObjectV61.CDevice = New DataObjectV61.CDevice()
            objOutDevice.FWVersion = _Device.FWVersion
            objOutDevice.HostAddress = _Device.HostAddress
            objOutDevice.MacAddress = _Device.MacAddress
            objOutDevice.ModelName = _Device.ModelName
            objOutDevice.SysName = _Device.SysName
            objOutDevice.SysObjectId = _Device.SysObjectId
            Return objOutDevice
        End Function

        ''' <summary>
        ''' V60 CDeviceData -> V61 CDeviceData
        ''' </summary>
        ''' <param name="_DeviceData">取得元</param>
        ''' <returns>取得後のCDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV61(ByVal _DeviceData As DataObjectV60.Device.CDeviceData, _
                                             ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData

            Dim _OutDeviceData As DataObjectV61.Device.CDeviceData = New DataObjectV61.Device.CDeviceData()

            ' The address container is always created, even when the source has none. Each
            ' collection is converted only if it is present; otherwise it keeps the new CAddress's
            ' default.
            _OutDeviceData.Address = New DataObjectV61.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _OutDeviceData.Address.AbbrCollection = DataConvertV61.UnityToUnity.V60toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _OutDeviceData.Address.GroupAbbrCollection = DataConvertV61.UnityToUnity.V60toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _OutDeviceData.Address.ProgramKeyCollection = DataConvertV61.UnityToUnity.V60toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it. AuthSetting is converted
            ' without a null check, so it must be set whenever Authentication is, and _AppOption
            ' must not be Nothing here.
            If (Not _DeviceData.Authentication Is Nothing) Then
                _OutDeviceData.Authentication = New DataObjectV61.Device.CAuthentication()
                ' When this is True, CAuthSetting.ConvertItem turns a "UserSelect" track type into
                ' "OnWithUserAuthentication"; when False, it becomes "None". Passing Nothing as
                ' dest makes ConvertItem allocate the V61 setting itself.
                Dim IsConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _OutDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                        _DeviceData.Authentication.AuthSetting, Nothing, IsConvertUserSelect)

                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    _OutDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    _OutDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _OutDeviceData
        End Function
    End Class
End Namespace
