' Builds v511s device objects from v53 ones. Devicetov511s copies the six identity fields of a
' device. DataDatatov511s assembles the device data. It always gives the result an address book
' and fills each address collection the source has through the Address converters. When the source
' has authentication data, it converts the auth setting, users and tracks through the UserAuth
' converters and passes the application options on to them.
Imports System

Namespace V53tov511s
    ''' --------------------------------------------------------------
    ''' <summary>
    ''' Device変換クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------
    Public Class CConvertDevice
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' Device変換処理
        ''' </summary>
        ''' <param name="_Device">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------
        Public Shared Function Devicetov511s(ByVal _Device As DataObjectV53.CDevice) As DataObjectV511s.CDevice
            ' Only these six properties are carried over; every other property of the new object
            ' keeps its constructor value.
            Dim objNew As New DataObjectV511s.CDevice

            objNew.FWVersion = _Device.FWVersion
            objNew.HostAddress = _Device.HostAddress
            objNew.MacAddress = _Device.MacAddress
            objNew.ModelName = _Device.ModelName
            objNew.SysName = _Device.SysName
            objNew.SysObjectId = _Device.SysObjectId

            Return objNew
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' Device変換処理
        ''' </summary>
        ''' <param name="_DeviceData">変換前オブジェクト</param>
        ''' <param name="_AppOption">アプリケーション個別設定オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------
        Public Shared Function DataDatatov511s(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.CDeviceData
            Dim objNew As New DataObjectV511s.Device.CDeviceData

            ' The address container is created even when the source has no address data, so the
            ' result always has one; a collection whose source is Nothing is left as the new
            ' container holds it.
            objNew.Address = New DataObjectV511s.Device.CAddress
            'Address(アドレス帳) 必須
            If _DeviceData.Address Is Nothing = False Then
                'Address(Abbr(個人)) 必須
                If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                    objNew.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'Address(GroupAbbr(グループ化宛先)) 必須
                If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                    objNew.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Address(ProgramKey(ワンタッチ)) 必須
                If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                    objNew.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '3.2で、トラックボタン選択が実装されるので、Auth.トラックに合わせて期待値が変わる仕様に変更
            If _DeviceData.Authentication Is Nothing = False Then
                ' Authentication is created only inside this check, so a source without it leaves
                ' the result's Authentication as the new CDeviceData holds it.
                objNew.Authentication = New DataObjectV511s.Device.CAuthentication

                'Authentication(認証) 必須
                Dim IsAuth As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' The option becomes the IsNeedTrack flag, which decides how a "UserSelect" track
                ' type is expanded. Passing Nothing as dest makes ConvertItem build a new setting.
                ' The source AuthSetting must be non-Nothing, since it is passed on without the
                ' checks the collections get.
                objNew.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsAuth)
                'Authentication(User(ユーザ)) 必須
                If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                    ' The user converter also receives the application options, while the track
                    ' converter below needs only the source collection.
                    objNew.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Authentication(Track(トラック)) 必須
                If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                    objNew.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return objNew
        End Function
    End Class
End Namespace
