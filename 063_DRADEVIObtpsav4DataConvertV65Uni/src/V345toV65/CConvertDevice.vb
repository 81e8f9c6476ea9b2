' Turns V345 device objects into their V65 counterparts at the top level. DevicetoV65 copies the
' device's identity fields. DataDatatoV65 builds the device data by delegating each sub-collection
' to converters in the Address and UserAuth namespaces, which this import lets it reach by short
' name. The application option goes only to the user conversion and the monochrome flag only to
' the track conversion. Both methods are shared, keep no state and return a newly created object.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V345toV65

Namespace V345toV65
''' <summary>
''' CConvertDeviceクラス
''' </summary>
''' <remarks></remarks>
''' <history>2015.02.05 v4.5対応</history>
Public Class CConvertDevice

    ''' <summary>
    ''' Device変換
    ''' </summary>
    ''' <param name="_Device">Device</param>
    ''' <returns>CDeviceのv6.5</returns>
    ''' <remarks></remarks>
    ''' <history>2015.02.05 v4.5対応</history>
    Public Shared Function DevicetoV65(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
        ' ------------------------------------------------------------
        ' Body
        ' ------------------------------------------------------------
        ' Instance
        Dim result As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
        ' Firmware Version
        result.FWVersion = _Device.FWVersion
        ' HostAddress
        result.HostAddress = _Device.HostAddress
        ' MacAddress
        result.MacAddress = _Device.MacAddress
        ' ModelName
        result.ModelName = _Device.ModelName
        ' SysName
        result.SysName = _Device.SysName
        ' SysObjectId
        result.SysObjectId = _Device.SysObjectId

        ' Only these six fields are carried over. The result is always a new object, and _Device
        ' must not be Nothing since it is read without a check.
        Return result
    End Function

    ''' <summary>
    ''' DeviceData変換
    ''' </summary>
    ''' <param name="_DeviceData">DeviceData</param>
    ''' <param name="_AppOption">アプリケーションオプション</param>
    ''' <param name="IsMonochrome">プラグインホストがMonochromeシステムかどうか</param>
    ''' <returns>CDeviceDataのv6.5</returns>
    ''' <remarks></remarks>
    ''' <history>2015.02.05 v4.5対応</history>
    Public Shared Function DataDatatoV65(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData, _
                                       ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData

        ' ------------------------------------------------------------
        ' Body
        ' ------------------------------------------------------------
        '     インスタンスの生成
        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData

        ' ------------------------------------------------------------
        ' Address
        ' ------------------------------------------------------------
        ret.Address = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAddress

        ' Address on the result is created unconditionally, so it is never Nothing; when the
        ' source has no address it stays an empty V65 address. Each of the three collections below
        ' is converted only when present, otherwise it is left as the new CAddress holds it.
        If _DeviceData.Address Is Nothing = False Then

            ' AbbrCollection
            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                ret.Address.AbbrCollection = _
                    Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            ' GroupAbbrCollection
            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then

                ret.Address.GroupAbbrCollection = _
                    Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            ' ProgramKeyCollection
            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                ret.Address.ProgramKeyCollection = _
                    Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If


        ' ------------------------------------------------------------
        ' Authentication = UserAuth
        ' ------------------------------------------------------------
        If _DeviceData.Authentication Is Nothing = False Then
            'インスタンスの生成
            ret.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication
            ' AuthSetting
            ret.Authentication.AuthSetting = _
                UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            ' UserCollection
            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                ' Unlike Address, Authentication stays Nothing on the result when the source has
                ' none. AuthSetting was converted just above with Nothing as its destination, so
                ' ConvertItem built a fresh V65 setting; it is not null-checked and must exist on
                ' the source. The user collection is the only conversion that receives the
                ' application options.
                ret.Authentication.UserCollection = _
                    UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            ' TrackCollection
            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                ' The monochrome flag reaches only the track conversion. When the source has no
                ' track collection, the result keeps whatever the new CAuthentication holds.
                ret.Authentication.TrackCollection = _
                    UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If


        ' ------------------------------------------------------------
        ' Return
        ' ------------------------------------------------------------
        Return ret
    End Function

End Class
End Namespace
