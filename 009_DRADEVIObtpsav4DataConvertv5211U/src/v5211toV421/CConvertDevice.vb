' Turns a V5211 device and its device data into V421 objects, handing each sub-area to the
' matching converter under the UnityToUnity v5211toV421 namespace. DeviceToV421 copies only the
' identifying fields of the device. DataDataToV421 assembles the address and authentication parts
' and passes the application option on to the authentication converters.
Imports CDataObjectSoureceV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports CDataObjectDestV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports CDataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211

Namespace v5211toV421
Public Class CConvertDevice
    ''' <summary>
    ''' デバイスを変換する
    ''' </summary>
    ''' <param name="_Device">ソースのデバイス</param>
    ''' <returns>変換後のデバイスクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV421(ByVal _Device As CDataObjectSoureceV5211.CDevice) As CDataObjectDestV421.CDevice
        ' A new V421 device is always returned; only the six identity values below are carried
        ' across, and no device data is attached here.
        Dim DeviceV421 As New CDataObjectDestV421.CDevice
        With DeviceV421
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return DeviceV421
    End Function

#Region " DeviceData - Device to V4 "

    '******************************************************************
    '*             Method for convert from v5211 to v421              *
    '*     <for device data>                                          *
    '*                                                                *
    '******************************************************************

    ''' <summary>
    ''' デバイスデータの変換を行う
    ''' </summary>
    ''' <param name="_DeviceData">デバイス設定情報</param>
    ''' <param name="_AppOption">アプリケーションオプション</param>
    ''' <returns>デバイス設定情報v4</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DataDataToV421( _
            ByVal _DeviceData As CDataObjectSoureceV5211.Device.CDeviceData, _
            ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
    ) As CDataObjectDestV421.Device.CDeviceData

        ''変数定義
        Dim DeviceData As New CDataObjectDestV421.Device.CDeviceData
        '' Address
        DeviceData.Address = New CDataObjectDestV421.Device.CAddress()
        ' The destination always gets a new CAddress, even when the source has none, so callers
        ' see an empty address rather than Nothing; each sub-collection is converted only when
        ' present and otherwise stays as the new CAddress leaves it.
        If _DeviceData.Address IsNot Nothing Then
            ' abbr
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then _
        DeviceData.Address.AbbrCollection = CDataConvertv5211.UnityToUnity.v5211toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            ' group abbr
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _
        DeviceData.Address.GroupAbbrCollection = CDataConvertv5211.UnityToUnity.v5211toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            ' program key
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _
        DeviceData.Address.ProgramKeyCollection = CDataConvertv5211.UnityToUnity.v5211toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
        '' -- Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike the address, Authentication stays Nothing on the destination when the source
            ' has none.
            DeviceData.Authentication = New CDataObjectDestV421.Device.CAuthentication
            ' auth setting
            Dim bool As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' AuthSetting is converted without a Nothing check, so a present Authentication is
            ' expected to carry one; passing Nothing as dest makes the converter build a fresh
            ' instance.
            DeviceData.Authentication.AuthSetting = _
                CDataConvertv5211.UnityToUnity.v5211toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bool)
            ' user collection
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then _
                DeviceData.Authentication.UserCollection = CDataConvertv5211.UnityToUnity.v5211toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            ' track collection
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then _
                DeviceData.Authentication.TrackCollection = CDataConvertv5211.UnityToUnity.v5211toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
        End If
        ' Any part not set above is left as the new CDeviceData provides it.
        Return DeviceData
    End Function

#End Region

End Class
End Namespace
