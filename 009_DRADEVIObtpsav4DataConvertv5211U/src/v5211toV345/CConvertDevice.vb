' Builds V345 device objects from V5211 ones. DeviceToV345 copies the device's identifying fields.
' DataDataToV345 assembles the address book and user-authentication sections by handing each part
' to its area's converter. Application options flow into the authentication step, where they
' decide how a UserSelect track mode is mapped and are also passed to the user conversion.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertv5211
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace v5211toV345
    ''' <summary>
    ''' V5211データからV345データへ変換処理を行う.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>デバイス情報のコンバート処理を行う。</summary>
        ''' <param name="_Device">変換前のデータ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV345.CDevice
            ' 新規インスタンス作成
            Dim objDevice As New DataObjectV345.CDevice
            ' コンバート対象
            objDevice.FWVersion = _Device.FWVersion
            ' Only these six identity fields are carried over; any other members of the new object
            ' keep their constructor defaults.
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        ''' <summary>デバイスデータのコンバート処理を行う。</summary>
        ''' <param name="_DeviceData">変換前のデータ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function DataDataToV345(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV345.Device.CDeviceData
            ' 新規インスタンス作成
            Dim objDeviceData As New DataObjectV345.Device.CDeviceData

            ' アドレス帳
            objDeviceData.Address = New DataObjectV345.Device.CAddress
            ' The V345 address book object is created even when the source has none, so the result
            ' always carries a non-Nothing Address. Each sub-collection is converted only when
            ' present and otherwise keeps the new object's default.
            If _DeviceData.Address IsNot Nothing Then
                ' アドレス帳：アドレス
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' アドレス帳：グループ
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' アドレス帳：プログラム
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' ユーザー認証管理
            If _DeviceData.Authentication IsNot Nothing Then
                ' 新規インスタンス作成
                objDeviceData.Authentication = New DataObjectV345.Device.CAuthentication
                ' 認証-認証管理：認証設定
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the ByRef target, so ConvertItem creates the instance, and
                ' the returned object is what gets stored. _IsNeedTrack decides whether a
                ' UserSelect track type becomes OnWithUserAuthentication or None.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                ' 認証-認証管理：ユーザー設定
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Unlike the track conversion, the user conversion also receives the full
                    ' application options.
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                ' 認証-認証管理：部門設定
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            ' When the source has no authentication section, the result's Authentication is left
            ' unassigned.
            Return objDeviceData
        End Function

    End Class

End Namespace
