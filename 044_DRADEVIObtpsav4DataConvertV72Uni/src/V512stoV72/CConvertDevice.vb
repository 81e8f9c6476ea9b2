' Converts V512s device data into V72 objects. DevicetoV72 copies the device's identity fields.
' DataDatatoV72 builds new V72 device data from the address book and authentication sections,
' passing each part to the converter classes in the Address and UserAuth namespaces. oAppOption
' and IsMonochrome are only passed through, to the user and track converters respectively.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V512stoV72
    Public Class CConvertDevice


        ''' <summary>
        ''' バージョン72にデータを変換する
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV72.CDevice
            ' Only these six identity properties are copied. Any other property of the new V72
            ' device keeps the value its constructor gives it.
            Return New DataObjectV72.CDevice With { _
                .FWVersion = _Device.FWVersion, _
                .HostAddress = _Device.HostAddress, _
                .MacAddress = _Device.MacAddress, _
                .ModelName = _Device.ModelName, _
                .SysName = _Device.SysName, _
                .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' バージョン72にデータを変換する
        ''' </summary>
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
            Dim _destData As New DataObjectV72.Device.CDeviceData

#Region "アドレス帳"
            ' The destination always gets an address object, even when the source has none. Each
            ' sub-collection is converted only when its source is non-Nothing, and otherwise keeps
            ' the new CAddress's own value.
            _destData.Address = New DataObjectV72.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                '短縮
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _destData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループ
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _destData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラムキー
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _destData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
#End Region

            ' Authentication is created only when the source has it, so a source without
            ' authentication leaves the destination's Authentication at its default.
            If _DeviceData.Authentication IsNot Nothing Then
                _destData.Authentication = New DataObjectV72.Device.CAuthentication
                ' Passing Nothing makes ConvertItem allocate a new setting. AuthSetting itself is
                ' not checked, so it must exist whenever Authentication does.
                _destData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _destData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _destData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _destData
        End Function
    End Class
End Namespace
