' Converts V51 device identity and device data objects into the V74 model. DevicetoV74 copies the
' identifying fields into a new V74 device. DataDatatoV74 builds a new V74 device-data object: it
' always creates an address container and fills its abbreviation, group and program-key
' collections through the CAbbr, CGroupAbbr and CProgramKey converters when the source has them.
' It creates authentication data only when the source has it, converting the system setting
' through CAuthSetting.ConvertItem and the users and tracks through CUser and CTrack. The app
' option and monochrome flag are passed on to those converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V51toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V51toV74.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V51toV74.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace V51toV74
Public Class CConvertDevice
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	変換V51からV74の機器基本情報
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV51.CDevice) As v4.DataObjectV74.CDevice
        ' Returns a new object on each call. Only these six identity fields are set; any other V74
        ' field keeps its default.
        Return New v4.DataObjectV74.CDevice With {
            .FWVersion = _Device.FWVersion,
            .HostAddress = _Device.HostAddress,
            .MacAddress = _Device.MacAddress,
            .ModelName = _Device.ModelName,
            .SysName = _Device.SysName,
            .SysObjectId = _Device.SysObjectId
        }
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	V51を最新こ機器詳細情報に変換する
    ''' </summary>
    ''' <param name="_DeviceData">変換元</param>
    ''' <returns>変換・変更済み</returns>
    ''' <remarks>変換・変更済み</remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

        ' The result is always a new object and the V51 input is only read.
        Dim obj As New DataObjectV74.Device.CDeviceData

        '宛先情報
        obj.Address = New DataObjectV74.Device.CAddress
        ' obj.Address exists even when the source has no address data. Each sub-collection missing
        ' in the source is left as the new CAddress holds it.
        If Not _DeviceData.Address Is Nothing Then

            '短縮コレクション
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                obj.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

            End If

            'グループコレクション

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                obj.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'ワンタッチコレクション
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then

                obj.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        '認証情報
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is only created when the source has it, so otherwise
            ' obj.Authentication stays as the new CDeviceData holds it.
            obj.Authentication = New DataObjectV74.Device.CAuthentication
            ' Nothing is passed as the target so ConvertItem allocates a fresh setting.
            ' AuthSetting must not be Nothing, because ConvertItem reads its members directly.
            obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            'ユーザー情報の取得
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' IsMonochrome goes to both the user and the track conversions, while oAppOption
                ' is used only for users.
                obj.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
            End If

            'トラック情報の取得
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                obj.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return obj

    End Function

End Class
End Namespace
