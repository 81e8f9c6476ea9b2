' Converts a V512s device and its device data into new V54 objects. DevicetoV54 copies the
' device's identifying fields. DataDatatoV54 builds the address book and user-authentication parts
' by handing each collection to the matching converter in the Address and UserAuth converters.
Imports System
Imports System.String
Imports DRADEVIO.bt.psa.v2.Plugin
Imports ACW = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports ACWU = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54

Namespace V512stoV54

	Public Class CConvertDevice

        ''' <summary>
        ''' Only these six fields are copied; every other member of the new V54 device keeps
        ''' whatever its constructor sets.
        ''' </summary>
        Public Shared Function DevicetoV54(ByVal _Device As ACW.CDevice) As V54.CDevice
            Dim oDevice As New V54.CDevice()

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        Public Shared Function DataDatatoV54(ByVal _DeviceData As ACW.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As V54.Device.CDeviceData
            Dim _DeviceDataV54 As New V54.Device.CDeviceData()

            'Adress
            'データ化
            _DeviceDataV54.Address = New V54.Device.CAddress()
            ' The V54 Address is created even when the source has none, so the result always has a
            ' non-Nothing Address. Each collection is converted only if present and is otherwise
            ' left as the new CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then
                '名称設定（アドレス帳　個別アドレス）
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV54.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                '名称設定（アドレス帳　グループアドレス）
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV54.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                '名称設定（アドレス帳　ワンタッチプログラムキー）
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV54.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'UserAuth 
            'データ化

            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one and otherwise stays as
                ' the new CDeviceData holds it. AuthSetting is converted without a Nothing check,
                ' so it must be present. Passing Nothing as the ByRef destination makes
                ' ConvertItem build a new object.
                _DeviceDataV54.Authentication = New V54.Device.CAuthentication()
                '全体設定
                _DeviceDataV54.Authentication.AuthSetting = ACWU.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                'ユーザー情報
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    '2012.06.12 mod start  for Bug#000105
                    _DeviceDataV54.Authentication.UserCollection = ACWU.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    '2012.06.12 mod start  for Bug#000105
                End If
                'Trackbacklコード設定
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only by the track code conversion, just as oAppOption
                    ' is used only by the user conversion above.
                    _DeviceDataV54.Authentication.TrackCollection = ACWU.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV54
        End Function
    End Class
End Namespace
