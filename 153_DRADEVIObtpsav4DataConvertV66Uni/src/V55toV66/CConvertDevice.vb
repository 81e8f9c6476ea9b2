' Builds the V66 device and device-data objects from their V55 counterparts. DevicetoV66 copies
' the device identity fields. DataDatatoV66 assembles the address book and authentication sections
' by handing each source collection to the matching converter under UnityToUnity.V55toV66 and
' storing the result. The app option and the monochrome flag are passed on to the user and card
' converters. The user-select flag of the option decides the card ID mode in the authentication
' setting.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Namespace V55toV66
''' <summary>
''' V55→V66に変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' 複合機情報を保持
    ''' </summary>
    ''' <param name="_Device" type="CDevice">
    '''     <para>複合機情報</para>
    ''' </param>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV66(ByVal _Device As DataObjectV55.CDevice) As DataObjectV66.CDevice
        ' Returns a new V66 device that carries only the six identity fields copied here, and
        ' _Device must not be Nothing.
        Dim Device As DataObjectV66.CDevice = New DataObjectV66.CDevice
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId
        Return Device
    End Function

    ''' <summary>
    ''' DataCollection生成
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
        Dim DeviceData As New DataObjectV66.Device.CDeviceData

        '#####V5.5->V6.6の変換です。#####
        '############################

        'アドレス帳
        DeviceData.Address = New DataObjectV66.Device.CAddress
        ' A V66 CAddress is created even when the source has no address book, so
        ' DeviceData.Address is never Nothing on return. A source collection that is Nothing
        ' leaves the matching V66 collection as the new CAddress set it.
        With DeviceData.Address
            'アドレス帳-短縮
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .AbbrCollection = UnityToUnity.V55toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'アドレス帳-グループ
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .GroupAbbrCollection = UnityToUnity.V55toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'アドレス帳-プログラム
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .ProgramKeyCollection = UnityToUnity.V55toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

        End With

        '認証
        If Not _DeviceData.Authentication Is Nothing Then
            DeviceData.Authentication = New DataObjectV66.Device.CAuthentication
            With DeviceData.Authentication
                'ユーザー認証設定
                Dim isUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                Dim userAuthSetting As DataObjectV55.Device.UserAuth.CAuthSetting = _DeviceData.Authentication.AuthSetting
                ' Nothing is passed as dest, so the converter creates a new V66 setting and only
                ' its return value is kept. The source AuthSetting is read directly, so it must be
                ' set whenever Authentication is.
                .AuthSetting = UnityToUnity.V55toV66.UserAuth.CAuthSetting.ConvertItem(userAuthSetting, Nothing, isUserSelect)

                'ユーザー-個別ユーザー
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = UnityToUnity.V55toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If


                'カード設定
                'ユーザー-カード情報
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = UnityToUnity.V55toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If


            End With
        End If
        Return DeviceData

    End Function

End Class
End Namespace
