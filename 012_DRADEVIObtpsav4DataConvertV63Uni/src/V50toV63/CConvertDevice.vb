' Builds new V63 device objects from V50 ones. DevicetoV63 copies device identity values, while
' DataDatatoV63 assembles address and user-authentication data by handing each collection to the
' converters in the Address and UserAuth namespaces. Both functions are Shared and each returns a
' newly created object.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V50toV63.Address

Namespace V50toV63
    ''' <summary>
    ''' CConvertDevice クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' CDeviceデータオブジェクトをコンバートします。
        ''' </summary>
        ''' <param name="_Device">変換元データ</param>
        ''' <returns>コンバート結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV63(ByVal _Device As DataObjectV50.CDevice) As DataObjectV63.CDevice

            '機器情報
            Dim oDevice As New DataObjectV63.CDevice

            ' Six identity values are copied verbatim; nothing else on the V63 device is set here.
            oDevice.FWVersion = _Device.FWVersion

            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice

        End Function


        ''' <summary>
        ''' CDeviceData データオブジェクトをコンバートします。
        ''' </summary>
        ''' <param name="_DeviceData">変換元データ</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>コンバート結果</returns>
        Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData
            ' Only Address and Authentication are filled here; any other parts of the V63 data
            ' keep whatever the new object starts with.
            Dim oDeviceData As New DataObjectV63.Device.CDeviceData

            '  宛先情報
            oDeviceData.Address = New DataObjectV63.Device.CAddress

            ' Address is always created, even when the V50 data has none, so the result carries a
            ' non-null address that may be empty. Each collection is converted only when present;
            ' otherwise it is left as the new CAddress holds it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '  ユーザー認証
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one. AuthSetting is passed
                ' Nothing so that ConvertItem creates a fresh V63 setting; the source AuthSetting
                ' itself is read without a Nothing check.
                oDeviceData.Authentication = New DataObjectV63.Device.CAuthentication
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The application option and monochrome flag go to the user converter; the
                    ' track converter receives only the monochrome flag.
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If


            Return oDeviceData

        End Function
    End Class

End Namespace
