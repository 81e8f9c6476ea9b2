' Builds new device objects from existing ones. DeviceTov5211 copies a device's identity fields.
' DataDataTov5211 rebuilds only the address and authentication parts of the device data through
' the UnityToUnity.V52toV421 converters. The app option's user-select flag decides how a
' user-select tracking type is rewritten in the authentication settings.
Namespace V52toV421
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the firmware version, host address, MAC address, model name, system name and system
        ''' object id are carried over. Any other member keeps the value it has in the newly
        ''' constructed object.
        ''' </summary>
        Public Shared Function DeviceTov5211(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV5211.CDevice
            Dim objValue As New DataObjectV5211.CDevice
            objValue.FWVersion = _Device.FWVersion
            objValue.HostAddress = _Device.HostAddress
            objValue.MacAddress = _Device.MacAddress
            objValue.ModelName = _Device.ModelName
            objValue.SysName = _Device.SysName
            objValue.SysObjectId = _Device.SysObjectId
            Return objValue

        End Function


        ''' <summary>
        ''' Address is always created, so the result never has a Nothing Address even when the
        ''' source has none. Authentication is created only when the source has one. Each
        ''' sub-collection is converted only when it is present; otherwise the new object's member
        ''' stays as constructed.
        ''' </summary>
        Public Shared Function DataDataTov5211(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV5211.Device.CDeviceData
            Dim objDeviceData As New DataObjectV5211.Device.CDeviceData
            '修正対象の設定値のコピー

            objDeviceData.Address = New DataObjectV5211.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = UnityToUnity.V52toV421.Address.CAbbr.CreateCollection( _
                    _DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = UnityToUnity.V52toV421.Address.CGroupAbbr.Convert( _
                    _DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = UnityToUnity.V52toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                objDeviceData.Authentication = New DataObjectV5211.Device.CAuthentication
                '初期値設定
                Dim bolNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest, so ConvertItem builds a new setting and the result is
                ' taken from its return value. bolNeedTrack decides whether a UserSelect tracking
                ' type becomes OnWithUserAuthentication or None. _AppOption must be set whenever
                ' the source has authentication, because it is read here and passed to the user
                ' conversion.
                objDeviceData.Authentication.AuthSetting = UnityToUnity.V52toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bolNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objDeviceData.Authentication.UserCollection = UnityToUnity.V52toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UnityToUnity.V52toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return objDeviceData

        End Function

    End Class
End Namespace
