' Converts V3.22 device objects into new V6.0 objects. DevicetoV60 copies a device's identifying
' fields one to one. DataDatatoV60 builds new V6.0 device data and passes each section to the
' converters under V322toV60: Address.CAbbr for abbreviations, and UserAuth.CAuthSetting, CUser
' and CTrack for authentication. Any section that is Nothing in the source is skipped. The only
' exceptions are Address, which is always created, and AuthSetting, which is converted whenever
' Authentication exists.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV60
    Public Class CConvertDevice

        ''' <summary>
        ''' DeviceをV60型に変換します.
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice

            ' A fresh V6.0 device is built on every call. Any V6.0 field not assigned below keeps
            ' the value the CDevice constructor gives it.
            Dim devOV As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice

            devOV.FWVersion = _Device.FWVersion                                 'FW version
            devOV.HostAddress = _Device.HostAddress                             'device IP address
            devOV.MacAddress = _Device.MacAddress                               'device MAC address
            devOV.ModelName = _Device.ModelName                                 'device name
            devOV.SysName = _Device.SysName                                     'device SysName
            devOV.SysObjectId = _Device.SysObjectId

            ' The caller receives the new object, so changes to it do not reach the V3.22
            ' argument's fields.
            Return devOV

        End Function

        ''' <summary>
        ''' DeviceDataをV60型に変換します.
        ''' </summary>
        ''' <param name="source">v3.22の[Device]クラスを指定します.</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <returns>変換済みオブジェクト</returns>
        Public Shared Function DataDatatoV60(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, _
                                               ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData

            ' 新しい型のオブジェクトを作成する
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData

            ' Address
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAddress
            ' Address.AbbrCollection
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                ' dest.Address is created unconditionally above, so it is never Nothing in the
                ' result. AbbrCollection keeps its default when the source has no address or no
                ' abbreviations. Inside the Authentication block below, AuthSetting is passed to
                ' CAuthSetting.ConvertItem with Nothing as dest, so a new instance is made.
                ' ConvertItem reads its source without checking for Nothing, so a source
                ' Authentication must carry an AuthSetting.
                dest.Address.AbbrCollection = _
                    Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication
            If source.Authentication IsNot Nothing Then

                ' Authentication
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAuthentication
                'Authentication-AuthSetting
                dest.Authentication.AuthSetting = _
                UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, _
                Nothing)

                ' Authentication.UserCollection
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is used only for the user conversion, and IsMonochrome only for
                    ' the track conversion below.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                            source.Authentication.UserCollection, oAppOption)
                End If
                ' Authentication.TrackCollection
                If source.Authentication.TrackCollection IsNot Nothing Then
                    ' Each collection is converted only when present; otherwise it keeps whatever
                    ' default the new CAuthentication gives it.
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                            source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            ' When source.Authentication is Nothing, dest.Authentication is never assigned and
            ' stays at the new CDeviceData's default.
            Return dest

        End Function

    End Class
End Namespace
