' Converts device records from the V322 data object model into new V67 objects. DevicetoV67 copies
' a device's identifying fields, and DataDatatoV67 builds V67 device data by handing address
' entries, the authentication setting, users and tracks to the per-type converters in this
' namespace.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V322toV67
Public Class CConvertDevice

    ''' <summary>
    ''' Creates a new V67 device and copies six identity fields one to one; source must not be
    ''' Nothing, since every field is read from it directly.
    ''' </summary>
    Public Shared Function DevicetoV67(_Device As DataObjectV322.CDevice) As DataObjectV67.CDevice
        Dim oConvertDevice As DataObjectV67.CDevice = New DataObjectV67.CDevice 'データオブジェクトの作成

        oConvertDevice.FWVersion = _Device.FWVersion
        oConvertDevice.HostAddress = _Device.HostAddress
        oConvertDevice.MacAddress = _Device.MacAddress
        oConvertDevice.ModelName = _Device.ModelName
        oConvertDevice.SysName = _Device.SysName
        oConvertDevice.SysObjectId = _Device.SysObjectId

        Return oConvertDevice

    End Function


    Public Shared Function DataDatatoV67(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.CDeviceData
        '------------------------------------------------------------------------------------------
        '機能:V322からV67へ
        '
        '引数:source	_ObjectData  データソース
        '　　　oAppOption　オプション用アプリケーションオプション
        '戻り値:CDeviceData
        '説明:
        '------------------------------------------------------------------------------------------
        '-Initialize 
        Dim dest As DataObjectV67.Device.CDeviceData = New DataObjectV67.Device.CDeviceData

        'Address
        dest.Address = New DataObjectV67.Device.CAddress
        ' dest.Address is created unconditionally, so it exists in the result even when source has
        ' no address; the abbreviation collection is converted only when both the address and its
        ' collection are present.
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
            dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        'Authentication
        If source.Authentication IsNot Nothing Then
            dest.Authentication = New DataObjectV67.Device.CAuthentication

            ' Passing Nothing as dest makes ConvertItem build a fresh V67 setting. AuthSetting is
            ' not checked for Nothing and ConvertItem reads its members directly, so it must be
            ' present whenever Authentication is.
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If source.Authentication.UserCollection IsNot Nothing Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If source.Authentication.TrackCollection IsNot Nothing Then
                ' The monochrome flag goes only to the track conversion, and the application
                ' option goes only to the user conversion.
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
            End If

        End If


        Return dest

    End Function

End Class
End Namespace
