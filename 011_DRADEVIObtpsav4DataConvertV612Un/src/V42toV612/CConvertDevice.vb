' Builds V612 device objects from their V42 counterparts, with one function for the device header
' and one for the device data. DataDatatoV612 handles only the address book and user
' authentication parts. It passes each collection to its own converter class, forwarding the
' application option to user conversion and the monochrome flag to track conversion.
' Sub-collections that are Nothing in the source are skipped, so the new object keeps its own
' defaults for them.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.AccessValue

Namespace V42toV612
Public Class CConvertDevice

    ''' <summary>
    ''' 機器ヘッダー情報をバージョン42オブジェクトから612オブジェクトに変換処理を行います
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV612(ByVal _Device As DataObjectV42.CDevice) As DataObjectV612.CDevice


        ' Only these six header fields are carried into the new object; the source object is only
        ' read.
        Dim Device As New DataObjectV612.CDevice
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId
        Return Device
    End Function

    Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData


        Dim DeviceData As New DataObjectV612.Device.CDeviceData()

        'アドレス情報はCAddressに納められてるため、そこの内容を調べる必要がある。
        DeviceData.Address = New DataObjectV612.Device.CAddress
        ' The V612 Address object is created even when the source has no address data, so the
        ' result always has a non-Nothing Address. The Authentication part, by contrast, is
        ' created only when the source has one.
        If _DeviceData.Address IsNot Nothing Then
            'アドレス帳
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ' DirectCast throws InvalidCastException unless the source address object really
                ' is a DataObjectV42.Device.CAddress.
                DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(DirectCast(_DeviceData.Address, DataObjectV42.Device.CAddress).AbbrCollection)
            End If
            'アドレス帳グループタイトル
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(DirectCast(_DeviceData.Address, DataObjectV42.Device.CAddress).GroupAbbrCollection)
            End If
            'ユーザープログラムキー
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(DirectCast(_DeviceData.Address, DataObjectV42.Device.CAddress).ProgramKeyCollection)
            End If
        End If

        If _DeviceData.Authentication IsNot Nothing Then
            DeviceData.Authentication = New DataObjectV612.Device.CAuthentication()
            ' Passing Nothing as dest makes ConvertItem create a new setting object and return it.
            DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        ' Parts of the V42 device data other than address and authentication are not carried into
        ' the returned object.
        Return DeviceData

    End Function

End Class
End Namespace
