' Entry points for converting a V345 device record and its device data into V69 objects.
' DevicetoV69 copies the identifying fields into a new device object. DataDatatoV69 builds a new
' device-data object and hands each part to the converters in the Address and UserAuth namespaces,
' skipping parts that are Nothing in the source. Address is created unconditionally, even when
' empty, while Authentication stays unset when the source has none.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V345toV69.UserAuth
Imports CDeviceData_V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
Imports CDeviceData_V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
Imports CDevice_V345 = DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
Imports CDevice_V69 = DRADEVIO.bt.psa.v4.DataObjectV69.CDevice

Namespace V345toV69

    Public Class CConvertDevice

        ''' <summary>
        ''' V3.45→V6.9 変換処理（CDevice）
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV69(ByVal _Device As CDevice_V345) As CDevice_V69

            ' Always returns a new V69 device carrying only these six fields. _Device must not be
            ' Nothing.
            Dim objDevice As New CDevice_V69
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice

        End Function


        ''' <summary>
        ''' V3.45→V6.9 変換処理（CDeviceData）
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV69(ByVal _DeviceData As CDeviceData_V345, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData_V69

            Dim objDeviceData As New CDeviceData_V69

            ' 本体情報(Address)
            objDeviceData.Address = New DataObjectV69.Device.CAddress
            ' Address was created before this check, so the result has a non-null Address even
            ' when the source has none. Each of its three collections is converted only if
            ' present; otherwise it is left as the new V69 object has it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' 認証情報(Authentication)
            If _DeviceData.Authentication IsNot Nothing Then
                objDeviceData.Authentication = New DataObjectV69.Device.CAuthentication
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new V69 auth
                ' setting. Unlike the collections below, AuthSetting itself is not checked for
                ' Nothing before conversion.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users are converted with _AppOption and tracks with IsMonochrome. These are
                    ' the only uses of those two parameters in this method.
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return objDeviceData

        End Function

    End Class

End Namespace
