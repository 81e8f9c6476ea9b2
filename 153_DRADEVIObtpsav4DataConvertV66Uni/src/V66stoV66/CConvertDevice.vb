' Builds fresh DataObjectV66 device objects. DevicetoV66 copies identification fields from one
' DataObjectV66.CDevice into a new instance. DataDatatoV66 maps DataObjectV66s device data into a
' new DataObjectV66 CDeviceData, handing each address collection and each authentication part to
' the matching converter under DataConvertV66.UnityToUnity.V66stoV66. The application options and
' the monochrome flag are not used here; they are only passed through to the authentication
' converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V66stoV66
    Public Class CConvertDevice
        ''' <summary>
        ''' Input and output share the same type. Only these six fields are carried over; everything
        ''' else stays at the defaults of a new CDevice.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV66.CDevice) As DataObjectV66.CDevice
            Dim _DeviceV6x As New DataObjectV66.CDevice
            With _DeviceV6x
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DeviceV6x
        End Function


        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV66s.Device.CDeviceData, _
                                             ByVal _AppOption As AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
            Dim _DeviceDataV6x As New DataObjectV66.Device.CDeviceData
            ' Address is always created, so the result has an Address even when the source has
            ' none. Each collection is converted only when present and otherwise keeps whatever a
            ' new CAddress holds.
            _DeviceDataV6x.Address = New DataObjectV66.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then _DeviceDataV6x.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66stoV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _DeviceDataV6x.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V66stoV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _DeviceDataV6x.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V66stoV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            '認証設定'AppOptionにより適応を選定する
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication on the result is assigned only when the source has authentication
                ' data.
                _DeviceDataV6x.Authentication = New DataObjectV66.Device.CAuthentication

                'ユーザー選択の変換設定として、AppOptionを設定する
                Dim _BulkFunctionConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem create the setting. The source
                ' AuthSetting is read without a check, so it must be present.
                _DeviceDataV6x.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _BulkFunctionConvertUserSelect)

                'ユーザー情報と追跡情報を変換する
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users and tracks are converted only when their collections exist; users also
                    ' receive the full options object.
                    _DeviceDataV6x.Authentication.UserCollection = DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV6x.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DeviceDataV6x
        End Function
    End Class
End Namespace
