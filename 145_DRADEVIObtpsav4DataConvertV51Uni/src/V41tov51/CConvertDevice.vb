' Converts top-level device records from the V41 model to V51. DeviceTov51 copies six identity
' fields into a new V51 device. DataDataTov51 builds a new V51 device-data object and always gives
' it an address book. It fills the abbreviation, group and program-key collections only when the
' matching V41 collections exist. It creates the authentication block only when the source has
' one, filling it through the UserAuth converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41tov51
''' <summary>
'''  CConvertDevice の概要の説明です
''' </summary>
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new object on each call. Only these six fields are carried over, so every other
    ''' V51 device property keeps its constructor default.
    ''' </summary>
    Public Shared Function DeviceTov51(ByVal _Device As V41.CDevice) As V51.CDevice
        Dim objDevice As New V51.CDevice
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId
        Return objDevice
    End Function


    ''' <summary>
    ''' DataDataTov51
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks>機器機能の設定情報を 5.1 にコンバート</remarks>
    Public Shared Function DataDataTov51(ByVal _DeviceData As V41.Device.CDeviceData, ByVal oAppOption As CAppOption) As V51.Device.CDeviceData

        Dim objDataData As New V51.Device.CDeviceData

        'アドレス帳データのコンバート
        objDataData.Address = New V51.Device.CAddress()
        ' The V51 Address object is created before this check, so the result always has an address
        ' book, even when the source has none. Source collections that are Nothing leave the V51
        ' defaults in place.
        If _DeviceData.Address IsNot Nothing Then

            'アブリビエイトコレクション
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objDataData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'グループアブリビエイトコレクション
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objDataData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'プログラムキーコレクション                 
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objDataData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        '認証デバイス-ユーザー/グループのコンバート　認証機能がある場合のみ
        If _DeviceData.Authentication IsNot Nothing Then
            ' When the source has no authentication data, Authentication on the result is left as
            ' the V51 default.
            objDataData.Authentication = New V51.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a fresh V51 CAuthSetting. The
            ' source AuthSetting is read without a check, so it must exist whenever Authentication
            ' does.
            objDataData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' Only the user converter receives oAppOption; the track converter below is called
                ' without it.
                objDataData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objDataData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return objDataData

    End Function


End Class

End Namespace
