' Turns a V51 device record into its V67 form. DevicetoV67 copies the identifying properties of
' the device into a new object. DataDatatoV67 assembles the device data by handing the address
' book and authentication parts to the converters under Address and UserAuth, and it skips any
' source part that is Nothing.
Imports BizDevice = DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports BizDeviceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports Dest = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.Text

Namespace V51toV67
Public Class CConvertDevice

    ''' <summary>
    ''' Deviceの情報を変換する
    ''' </summary>
    Public Shared Function DevicetoV67(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV51.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV67.CDevice

        ' DataObjectの生成
        Dim obj As New Global.DRADEVIO.bt.psa.v4.DataObjectV67.CDevice()

        ' データコピーの実行
        With obj
            ' 各プロパティへの設定
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return obj

    End Function

    ''' <summary>
    ''' oAppOption is passed only to the user converter, while IsMonochrome goes to both the user
    ''' and card converters; neither affects the address book.
    ''' </summary>
    Public Shared Function DataDatatoV67(ByVal _DeviceData As BizDevice.CDeviceData, ByVal oAppOption As PluginInterface.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Dest.CDeviceData

        Dim obj As New Dest.CDeviceData()

        'アドレス帳の設定
        obj.Address = New Dest.CAddress()

        ' The address object is created even when the source has none, so obj.Address is always
        ' set. Each address collection is converted only when its source is present and otherwise
        ' keeps what a new CAddress holds.
        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                obj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                obj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        'ユーザー認証設定
        If _DeviceData.Authentication IsNot Nothing Then
            '認証設定
            obj.Authentication = New Dest.CAuthentication()

            ' コピー処理
            obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            'ユーザーモード
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' User and card collections are converted only when present; AuthSetting above is
                ' passed Nothing as its destination, so its converter always builds a fresh
                ' object.
                obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
            End If

            'カードモード
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        ' When the source has no authentication, obj.Authentication is left as the new CDeviceData
        ' initialises it.
        Return obj
    End Function

End Class
End Namespace
