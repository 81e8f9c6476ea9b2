' Converts device-level data from the V3.2 object model to the V5.3 one. DevicetoV53 copies the
' device identity fields one to one. DataDatatoV53 builds new V5.3 device data and hands each part
' to the matching V32toV53 converter class: the address book abbreviations go to Address.CAbbr,
' and the authentication section goes to the UserAuth classes.
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV2Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V32toV53
Public Class CConvertDevice

    ''' <summary>
    '''  Deviceの変換(V3.2 -> V5.3)
    ''' </summary>
    ''' <param name="_device">変換前のデータ(V3.2)</param>
    ''' <returns>変換後データ(V5.3)</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV32.CDevice) As DataObjectV53.CDevice
        ' A new V5.3 device is always created and only these six fields are carried over, so every
        ' other V5.3 member keeps its default value.
        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
        'Device
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice

    End Function

    ''' <summary>
    '''  The conversion of DeviceData.(V3.2 -> V5.3)
    ''' </summary>
    ''' <param name="source">The data of base</param>
    ''' <param name="oAppOption"></param>
    ''' <returns> The data of after convert.</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV53(source As DataObjectV32.Device.CDeviceData, ByVal oAppOption As DataObjectV2Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
        Dim dest As New DataObjectV53.Device.CDeviceData
        'ベースDeviceDataをコンバートする。

        'Address
        dest.Address = New DataObjectV53.Device.CAddress
        ' dest.Address is always created, so a source without an address book or abbreviation
        ' collection still yields an empty V5.3 address rather than Nothing.
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        '認証管理情報
        If Not source.Authentication Is Nothing Then
            ' Authentication stays Nothing on dest when the source has none. Passing Nothing as
            ' dest makes CAuthSetting.ConvertItem create the V5.3 settings object. oAppOption is
            ' passed on only to the user conversion.
            dest.Authentication = New DataObjectV53.Device.CAuthentication

            'Parameter
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            'Track
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If


        Return dest
    End Function

End Class
End Namespace
