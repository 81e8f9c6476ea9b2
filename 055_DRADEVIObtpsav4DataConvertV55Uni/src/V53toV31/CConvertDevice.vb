' Converts a V53 device and its device data into V31 objects. DeviceToV31 copies the identifying
' fields of a device, and DataDataToV31 builds V31 device data by handing each present part of the
' address book and authentication data to the matching V53toV31 converter class. Source parts that
' are Nothing are skipped, leaving the V31 defaults in place.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV31
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity fields into a new V31 device; nothing else from the source device is
        ''' carried over.
        ''' </summary>
        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

            Dim _DeviceV31 As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

            _DeviceV31.FWVersion = _Device.FWVersion
            _DeviceV31.HostAddress = _Device.HostAddress
            _DeviceV31.MacAddress = _Device.MacAddress
            _DeviceV31.ModelName = _Device.ModelName
            _DeviceV31.SysName = _Device.SysName
            _DeviceV31.SysObjectId = _Device.SysObjectId

            Return _DeviceV31

        End Function

        Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData

            Dim _DeviceDataV31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData()

            ' Address is always created, even when the source has none, so callers get a
            ' non-Nothing Address whose collections stay unset for missing source parts.
            _DeviceDataV31.Address = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV31.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV31.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV31.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV31.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV31.Authentication = New DataObjectV31.Device.CAuthentication
                ' This option decides how a UserSelect track type is mapped by
                ' CAuthSetting.ConvertItem: True yields OnWithUserAuthentication, False yields
                ' None.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a new V31 AuthSetting, which is
                ' then stored here.
                _DeviceDataV31.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV31.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users are the only part that also receives the whole app option.
                    _DeviceDataV31.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV31.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV31.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV31.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataV31

        End Function

    End Class
End Namespace
