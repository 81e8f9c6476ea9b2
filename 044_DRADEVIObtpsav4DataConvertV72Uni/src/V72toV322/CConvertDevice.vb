' Converts device identity and device data from the V72 object model to V322. DeviceToV322 builds
' a new device object from six identity fields. DataDataToV322 rebuilds the address book and
' authentication sections by delegating each sub-collection to converter classes in the Address
' and UserAuth namespaces. The application option supplies the track decision passed to
' CAuthSetting.ConvertItem and is handed whole to the user converter.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V72toV322
Public Class CConvertDevice

    ''' <summary>
    ''' Device情報を変換します。
    ''' 変換の対象となる情報はFWVersionと、HostAddress、ModelName、SysName、SysObjectId、MacAddressです。
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV322(ByVal _Device As DataObjectV72.CDevice) As DataObject.CDevice
        ' Always returns a new object. _Device must not be Nothing, since its fields are read
        ' directly.
        Dim dest As New DataObject.CDevice
        With dest
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Device Data情報を変換します。
    ''' 変換の対象となる情報は_DeviceData内のAddressとAuthenticationの情報です。
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV72.Device.CDeviceData _
              , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData

        ' The result always carries an Address object, even when the source has none.
        ' Authentication, by contrast, stays unset unless the source has one.
        Dim _ToV322 As New DataObject.Device.CDeviceData

        '_ToV322.Address
        _ToV322.Address = New DataObject.Device.CAddress
        ' Each address collection is converted only when present. A missing one leaves that
        ' property as the new CAddress initialised it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _ToV322.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _ToV322.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _ToV322.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        '_ToV322.Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            _ToV322.Authentication = New DataObject.Device.CAuthentication
            ' This flag decides how a track type of "UserSelect" is resolved in
            ' CAuthSetting.ConvertItem: True yields "OnWithUserAuthentication" and False yields
            ' "None". Passing Nothing as dest there makes ConvertItem create a fresh AuthSetting.
            Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            '_ToV322.Authentication.AuthSetting
            '   _ToV322.Authentication.AuthSetting.PublicUserSetting
            '       _ToV322.Authentication.AuthSetting.PublicUserSetting.TotalPrint
            '       _ToV322.Authentication.AuthSetting.PublicUserSetting.ColorPrint
            '       _ToV322.Authentication.AuthSetting.PublicUserSetting.BwPrint
            '       _ToV322.Authentication.AuthSetting.PublicUserSetting.ColorSend
            '       _ToV322.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
            _ToV322.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

            '_ToV322.Authentication.UserCollection
            '   _ToV322.Authentication.UserCollection.Item.TotalPrint
            '   _ToV322.Authentication.UserCollection.Item.ColorPrint
            '   _ToV322.Authentication.UserCollection.Item.BwPrint
            '   _ToV322.Authentication.UserCollection.Item.ColorSend
            '   _ToV322.Authentication.UserCollection.Item.FunctionLimit
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The user converter receives the whole option object rather than just the track
                ' flag.
                _ToV322.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If


            '_ToV322.Authentication.TrackCollection
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' Track entries are converted without the option. A missing source collection
                ' leaves TrackCollection unset.
                _ToV322.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return _ToV322

    End Function


End Class
End Namespace
