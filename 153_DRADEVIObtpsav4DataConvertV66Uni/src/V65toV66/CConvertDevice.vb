' Builds V66 device objects from their sources. DevicetoV66 copies a device's identity fields into
' a new object. DataDatatoV66 assembles V66 device data by handing each section to the per-area
' converters for addresses, user authentication and tracks. The address and authentication
' sections are converted only where the source has them, and each nested collection is skipped
' when its source is Nothing. The application options are read for the user-select flag, and are
' also passed, with the monochrome flag, to the user converter; the track converter receives only
' the monochrome flag.
Imports System
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4


Namespace V65toV66
''' -----------------------------------------------------------------------------
''' Class	 :	UnityToUnity.V65toV66.CConvertDevice
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' 	ユニティデータ　コンバート
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CConvertDevice

    ''' -----------------------------------------------------------------------------
    ''' Function	:	DevicetoV66
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   デバイス情報の変換
    ''' </summary>
    ''' <param name="_Device">元になるデバイスオブジェクト</param>
    ''' <returns>変換結果返却オブジェクト</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV66.CDevice) As DataObjectV66.CDevice
        '作成オブジェクト
        Dim Dest_Device As New DataObjectV66.CDevice

        '移送
        With Dest_Device
            ' Only these six identity fields are copied, so any other member of the new device
            ' keeps whatever its constructor sets. _Device must not be Nothing.
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With


        Return Dest_Device

    End Function


    ''' -----------------------------------------------------------------------------
    ''' Function	:	DataDatatoV66
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   デバイスデータをコンバートする
    ''' </summary>
    ''' <param name="_DeviceData">コンバート対象データ</param>
    ''' <returns>コンバート後のデータを返却</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV65.Device.CDeviceData, _
                                         ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
                                         As DataObjectV66.Device.CDeviceData
        'デバイスデータを定義
        Dim Dest_DeviceData As New DataObjectV66.Device.CDeviceData

        'アドレス情報

        Dest_DeviceData.Address = New DataObjectV66.Device.CAddress

        ' The destination always gets an Address object, even when the source has none, so later
        ' code can read Dest_DeviceData.Address without a null check. Each collection inside it is
        ' assigned only when the matching source collection is not Nothing.
        If (_DeviceData.Address Is Nothing = False) Then

            '短縮登録
            If (_DeviceData.Address.AbbrCollection Is Nothing = False) Then
                ' Short-dial entries are converted as a whole collection. Group entries and
                ' program keys follow with their own converters, each guarded separately, so one
                ' missing collection does not stop the others.
                Dest_DeviceData.Address.AbbrCollection = DataConvertV66.UnityToUnity.V65toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'グループ 短縮登録
            If (_DeviceData.Address.GroupAbbrCollection Is Nothing = False) Then
                Dest_DeviceData.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V65toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'プログラム キー
            If (_DeviceData.Address.ProgramKeyCollection Is Nothing = False) Then
                Dest_DeviceData.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V65toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        'User認証
        If (_DeviceData.Authentication Is Nothing = False) Then
            ' Unlike Address, Authentication is created only when the source has one; otherwise it
            ' is left unassigned here.
            Dest_DeviceData.Authentication = New DataObjectV66.Device.CAuthentication

            '認証設定 
            Dim isSelectOption As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create a fresh setting. The user-select
            ' option becomes its IsNeedTrack argument, which decides how a V65 track type of
            ' UserSelect is resolved. AuthSetting itself is not checked for Nothing and must be
            ' present.
            Dest_DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isSelectOption)

            '登録ユーザ
            If (_DeviceData.Authentication.UserCollection Is Nothing = False) Then
                ' The user conversion receives both the full options and the monochrome flag,
                ' while the track conversion below receives only the monochrome flag.
                Dest_DeviceData.Authentication.UserCollection = DataConvertV66.UnityToUnity.V65toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If


            '部門管理
            If (_DeviceData.Authentication.TrackCollection Is Nothing = False) Then
                Dest_DeviceData.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V65toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        '返却データを返却
        Return Dest_DeviceData

    End Function

End Class
End Namespace
