' Builds DataObjectV512s device objects from DataObjectV5211 ones. Devicetov512s copies the device
' identity fields. DataDatatov512s assembles the address and authentication sections by handing
' each sub-collection to its converter class, passing the application options to the parts that
' depend on user choices.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.Plugin
Namespace v5211tov512s

Public Class CConvertDevice

    ''' <summary>
    ''' デバイス定義を変換
    ''' </summary>
    ''' <param name="_Device">変換対象</param>
    ''' <returns>変換後のデバイス定義</returns>
    Public Shared Function Devicetov512s(_Device As DataObjectV5211.CDevice) As DataObjectV512s.CDevice
        ' Only these six identity fields are carried over, always into a new object.
        Dim tmp As New DataObjectV512s.CDevice

        tmp.FWVersion = _Device.FWVersion
        tmp.HostAddress = _Device.HostAddress
        tmp.MacAddress = _Device.MacAddress
        tmp.ModelName = _Device.ModelName
        tmp.SysName = _Device.SysName
        tmp.SysObjectId = _Device.SysObjectId

        Return tmp

    End Function

    ''' <summary>
    ''' デバイスデータ定義を変換
    ''' </summary>
    ''' <param name="_DeviceData">変換対象</param>
    ''' <param name="_AppOption">変換情報を保持するオプションクラスオブジェクト</param>
    ''' <returns>変換後のデバイスデータ定義</returns>
    ''' <remarks>バージョン5.2.1.1から5.1.2Sへの変換を行う</remarks>
    Public Shared Function DataDatatov512s(_DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV512s.Device.CDeviceData
        Dim Target As New DataObjectV512s.Device.CDeviceData

        ' The Address container is created on every call, even when the source has no Address, so
        ' the result always has one; its collections are assigned only when present in the source.
        Target.Address = New DataObjectV512s.Device.CAddress

        ' Each address collection is converted only when the source has it, so a missing source
        ' collection is simply not assigned in the target.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                Target.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                Target.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                Target.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, the Authentication section is created here only when the source has one.
        If _DeviceData.Authentication IsNot Nothing Then
            Target.Authentication = New DataObjectV512s.Device.CAuthentication
            ' This user option decides how a UserSelect track type is mapped in
            ' CAuthSetting.ConvertItem: True maps it to OnWithUserAuthentication, False to None.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem build and return a new setting object.
            Target.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The whole option object goes to the user converter, so it can read further
                ' choices from it.
                Target.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                Target.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return Target
    End Function


End Class
End Namespace
