' Builds 4.2.2 device objects from their 4.1 forms. DeviceToV422 copies the device's identifying
' fields. DataDataToV422 assembles the address book and user authentication sections by handing
' each collection to the converters in the imported Address and UserAuth namespaces. Both
' functions return newly created objects and only read the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV422.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV422.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV422.Address



Namespace V41toV422

    Public Class CConvertDevice

#Region "CConvertDevice"
        ''' <summary>
        ''' 機器情報をコンバートする
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV422(ByVal _Device As DataObjectV41.CDevice) As DataObjectV422.CDevice
            ' Assigning to the function name sets the return value. The following lines fill that
            ' new object, which is returned at End Function.
            DeviceToV422 = New DataObjectV422.CDevice
            DeviceToV422.FWVersion = _Device.FWVersion
            DeviceToV422.HostAddress = _Device.HostAddress
            DeviceToV422.MacAddress = _Device.MacAddress
            DeviceToV422.ModelName = _Device.ModelName
            DeviceToV422.SysName = _Device.SysName
            DeviceToV422.SysObjectId = _Device.SysObjectId
        End Function

#End Region

#Region "CConvertDeviceData"
        'データ移行で使用するため関数化

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        'データ消去の際に使用
        Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As DataObjectV422.Device.CDeviceData

            DataDataToV422 = New DataObjectV422.Device.CDeviceData

            ' アドレス帳
            ' address == Abbr or Group or ProgKey なので ReadSetting と ReadAddress は行っても行かなくても同じ
            DataDataToV422.Address = New DataObjectV422.Device.CAddress
            ' The empty CAddress created above is kept even when the source has no address data,
            ' so the result always has an Address. Each of the three collections is converted only
            ' when present, and otherwise stays as the new CAddress holds it.
            If Not _DeviceData.Address Is Nothing Then
                ' 短縮登録データ
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DataDataToV422.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' グループデータ
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DataDataToV422.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' プログラムキーデータ
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DataDataToV422.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' 認証(機器設定->ユーザー認証)
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                ' AuthSetting is converted unconditionally and passed Nothing so the converter
                ' creates it. This requires _DeviceData.Authentication.AuthSetting to be
                ' non-Nothing.
                DataDataToV422.Authentication = New DataObjectV422.Device.CAuthentication
                'データ消去なので Number == UserAuth でAuthSettingを読み込む
                DataDataToV422.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' User and track collections follow the same present-only rule as the address
                ' collections.
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    DataDataToV422.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DataDataToV422.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DataDataToV422
        End Function

#End Region  'CConvertDeviceData
    End Class
End Namespace
