' Converts V66 device identity and device data into V422 objects. DeviceToV422 copies the
' identifying fields. DataDataToV422 assembles the address and authentication parts, handing each
' collection to its own converter in the V66toV422 namespaces. The app option decides how user and
' track settings map.
Namespace V66toV422
    Public Class CConvertDevice
        Public Shared Function DeviceToV422(ByVal _Device As DataObjectV66.CDevice) As DataObjectV422.CDevice
            ' A new V422 device is built on each call; only these six identity fields are carried
            ' over.
            Dim _devicev422 As New DataObjectV422.CDevice
            With _Device
                _devicev422.FWVersion = .FWVersion
                _devicev422.HostAddress = .HostAddress
                _devicev422.MacAddress = .MacAddress
                _devicev422.ModelName = .ModelName
                _devicev422.SysName = .SysName
                _devicev422.SysObjectId = .SysObjectId
            End With
            Return _devicev422
        End Function

        Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.CDeviceData
            Dim _devicedatav422 As New DataObjectV422.Device.CDeviceData

            ' The V422 address object is created even when the source has none, so the result
            ' always has a non-null Address. Each collection is converted only when its source is
            ' non-null; otherwise it is left as the new address object holds it.
            _devicedatav422.Address = New DataObjectV422.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _devicedatav422.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _devicedatav422.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V66toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _devicedatav422.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V66toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication stays unset on the result when the source has none.
            If _DeviceData.Authentication IsNot Nothing Then
                _devicedatav422.Authentication = New DataObjectV422.Device.CAuthentication
                ' This option becomes IsNeedTrack, which decides what a "UserSelect" track type
                ' turns into. Passing Nothing as dest makes ConvertItem build a new AuthSetting.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _devicedatav422.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V66toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _devicedatav422.Authentication.UserCollection = DataConvertV66.UnityToUnity.V66toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _devicedatav422.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V66toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If
            Return _devicedatav422
        End Function
    End Class
End Namespace
