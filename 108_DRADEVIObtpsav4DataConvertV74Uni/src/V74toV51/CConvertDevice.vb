' Turns a V74 device record and its stored data into V51 objects, delegating each address and
' user-authentication part to the matching V74-to-V51 converter. DeviceToV51 handles the
' identification fields. DataDataToV51 builds the data object section by section and skips any
' source section or collection that is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace V74toV51
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the six identifying fields into a new V51 device. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV51(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function

        ''' <summary>
        ''' An address object is always produced, even when the source has none, so callers get a
        ''' non-null Address. Each of its three collections is converted only when present in the
        ''' source. Authentication, by contrast, is created only when the source has one.
        ''' </summary>
        Public Shared Function DataDataToV51(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData
            Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData

            'Address
            objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = UnityToUnity.V74toV51.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = UnityToUnity.V74toV51.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = UnityToUnity.V74toV51.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAuthentication()
                ' This option decides how a "UserSelect" track type is translated inside
                ' CAuthSetting.ConvertItem.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the destination so ConvertItem creates a fresh setting. The
                ' source AuthSetting is not checked here and must be present.
                objDeviceData.Authentication.AuthSetting = UnityToUnity.V74toV51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    objDeviceData.Authentication.UserCollection = UnityToUnity.V74toV51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' The monochrome flag reaches only the track converter, and the app option
                    ' reaches both the user and track converters.
                    objDeviceData.Authentication.TrackCollection = UnityToUnity.V74toV51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return objDeviceData
        End Function

    End Class

End Namespace
