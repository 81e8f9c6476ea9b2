' Converts a V55 device record into the V512s model. Devicetov512s copies the device identity
' fields. DataDatatov512s builds the device data by handing each address-book collection and the
' authentication block to the matching converter class, and it skips any part the source lacks.
' The application option object decides how a user-selected tracking mode is resolved when the
' auth setting is converted.
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Namespace V55tov512s
    Public Class CConvertDevice
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' CDevice -> V512s.CDevice への変換
        ''' </summary>
        ''' <param name="_Device">V55.CDevice型オブジェクト</param>
        ''' <returns>V512s.CDevice型オブジェクト(実体)</returns>
        ''' --------------------------------------------------------------------------------
        Public Overloads Shared Function Devicetov512s(ByVal _Device As V55.CDevice) As V512s.CDevice
            '変換
            Dim dist As New V512s.CDevice
            ' Device
            dist.FWVersion = _Device.FWVersion
            dist.HostAddress = _Device.HostAddress
            dist.MacAddress = _Device.MacAddress
            dist.ModelName = _Device.ModelName
            dist.SysName = _Device.SysName
            dist.SysObjectId = _Device.SysObjectId
            ' The result carries only these six identity values, and nothing else on the source
            ' device is read.
            Return dist
        End Function
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' V55.Device.CDeviceData -> V512s.Device.CDeviceData への変換
        ''' </summary>
        ''' <param name="_DeviceData">V55.Device.CDeviceData型オブジェクト</param>
        ''' <param name="_AppOption">アプリケーション設定情報</param>
        ''' <returns>V512s.Device.CDeviceData型オブジェクト(実体)</returns>
        ''' --------------------------------------------------------------------------------
        Public Overloads Shared Function DataDatatov512s(ByVal _DeviceData As V55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V512s.Device.CDeviceData
            '変換
            Dim DeviceData As New V512s.Device.CDeviceData

            ' Address
            DeviceData.Address = New V512s.Device.CAddress

            ' The result always gets an Address object, even when the source has none, so
            ' DeviceData.Address is never Nothing on return. Each collection is converted only
            ' when present, and a missing one is left as the new CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = V55tov512s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = V55tov512s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = V55tov512s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has it.
                DeviceData.Authentication = New V512s.Device.CAuthentication
                ' This flag decides what happens to a TrackType of UserSelect in
                ' CAuthSetting.ConvertItem: True turns it into OnWithUserAuthentication and False
                ' into None. Passing Nothing as dest there makes that method create a new setting
                ' object.
                Dim IsTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                DeviceData.Authentication.AuthSetting = V55tov512s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Unlike the track conversion below, the user conversion also receives the
                    ' application options.
                    DeviceData.Authentication.UserCollection = V55tov512s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = V55tov512s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)

                End If
            End If

            Return DeviceData
        End Function

    End Class

End Namespace
