' Converts a device's identity and its address and authentication data from the V345 object model
' into V55. DevicetoV55 copies the six identity fields into a new V55 device. DataDatatoV55 builds
' new V55 device data and hands each part to the matching converter in the Address and UserAuth
' namespaces. Every source part is null-checked before it is converted. The app option and
' monochrome flag are passed through only to the user and track collection converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55

#Region "Reference"
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
#End Region

Namespace V345toV55
    Public Class CConvertDevice

#Region "Common Device"

        ''' <summary>
        ''' V345のDeviceからV55のDeviceへコンバートする
        ''' </summary>
        ''' <param name="_Device">V345のデータ</param>
        ''' <returns>V55のデータ</returns>
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV345.CDevice) As DataObjectV55.CDevice

            ' A new object is always returned, so the caller's V345 device is only read, never
            ' changed.
            Dim ReturnValue As New DataObjectV55.CDevice

            ReturnValue.FWVersion = _Device.FWVersion
            ReturnValue.HostAddress = _Device.HostAddress
            ReturnValue.MacAddress = _Device.MacAddress
            ReturnValue.ModelName = _Device.ModelName
            ReturnValue.SysName = _Device.SysName
            ReturnValue.SysObjectId = _Device.SysObjectId
            ' Assigning to the function name sets its return value.
            DevicetoV55 = ReturnValue

        End Function

#End Region
#Region "Common DeviceDate"

        ''' <summary>
        ''' V345のDeviceDataからV55のDeviceDataへコンバートする
        ''' </summary>
        ''' <param name="_DeviceData">V345のデータ</param>
        Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData

            Dim ReturnValue As New DataObjectV55.Device.CDeviceData

            ' Address is created even when the source has none, so the result always carries an
            ' Address object. Its collections stay unset for any source collection that is
            ' Nothing.
            ReturnValue.Address = New DataObjectV55.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ReturnValue.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    ReturnValue.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    ReturnValue.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is assigned only when the source has one, and
            ' otherwise it is left unset here.
            If _DeviceData.Authentication IsNot Nothing Then
                ReturnValue.Authentication = New DataObjectV55.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem build a new setting. AuthSetting is
                ' not null-checked the way the collections are, so it must be present whenever
                ' Authentication is.
                ReturnValue.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ReturnValue.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ReturnValue.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            DataDatatoV55 = ReturnValue

        End Function

#End Region

    End Class
End Namespace
