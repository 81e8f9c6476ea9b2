' Entry points for turning V511s device records into V66 ones. DevicetoV66 copies a device's
' identity fields into a new object. DataDatatoV66 builds a new device-data object and delegates
' each address and authentication collection to the matching converter class. It passes the
' application option to the user conversion and the monochrome flag to the track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Namespace V511stoV66
    Public Class CConvertDevice
        ''' <summary>
        ''' V511sのデバイス情報をV66の形式に変換する
        ''' </summary>
        ''' <param name="_Device">V511s形式デバイス情報</param>
        ''' <returns>V66形式デバイス情報</returns>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV511s.CDevice) As CDevice
            ' Only these six identity fields are copied; any other V66 fields keep the values a
            ' new CDevice starts with.
            Dim _DeviceV66 As New CDevice
            _DeviceV66.FWVersion = _Device.FWVersion
            _DeviceV66.HostAddress = _Device.HostAddress
            _DeviceV66.MacAddress = _Device.MacAddress
            _DeviceV66.ModelName = _Device.ModelName
            _DeviceV66.SysName = _Device.SysName
            _DeviceV66.SysObjectId = _Device.SysObjectId
            Return _DeviceV66
        End Function
        ''' <summary>
        ''' V511sのデバイスデータをV66の形式に変換する
        ''' </summary>
        ''' <param name="_DeviceData">V511s形式デバイスデータ</param>
        ''' <returns>V66形式デバイスデータ</returns>
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData

            Dim _DeviceDataV66 As New CDeviceData


            'Address-----------------------------------------------------------------------
            _DeviceDataV66.Address = New CAddress
            ' The address container is created before the source is checked, so the result always
            ' carries an Address, empty when the source has none. Each collection is converted
            ' only if the source has it; otherwise CAddress keeps its initial value for that
            ' collection.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV66.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV66.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV66.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            'Authentication----------------------------------------------------------------
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one;
                ' otherwise it keeps whatever the new CDeviceData holds.
                _DeviceDataV66.Authentication = New CAuthentication()
                With _DeviceDataV66.Authentication
                    ' Passing Nothing makes CAuthSetting.ConvertItem create a fresh setting. The
                    ' source AuthSetting is read without a null check, so it must be present.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If
            Return _DeviceDataV66
        End Function

    End Class
End Namespace
