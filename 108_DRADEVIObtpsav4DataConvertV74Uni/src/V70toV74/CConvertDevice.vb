' Builds V74 device objects from V70 device data. DevicetoV74 makes a new device record that holds
' only identifying fields. DataDatatoV74 builds the device data, handing the address book parts to
' the Address converters and the authentication parts to the UserAuth converters. The application
' options and the monochrome flag are passed down to the user and track conversions.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V70toV74
Public Class CConvertDevice
    ''' <summary>
    ''' 70→74コンバート(新規作成の場合)
    ''' </summary>
    ''' <param name="_Device">コンバート対象オブジェクト</param>
    ''' <returns>コンバート後オブジェクト(CConverterから戻り)</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV74(ByVal _Device As CDevice) As CDevice
        ' A new object is always built, so only the six identity fields below are carried over;
        ' every other member keeps whatever a new CDevice starts with.
        Dim Converter As New CDevice

        ' 固有データは実装して入力

        '機器IP
        Converter.HostAddress = _Device.HostAddress
        '機器ModelName
        Converter.ModelName = _Device.ModelName
        'SystemName
        Converter.SysName = _Device.SysName
        'MAC ADDRESS
        Converter.MacAddress = _Device.MacAddress
        'FWVersion
        Converter.FWVersion = _Device.FWVersion
        'ObjectId
        Converter.SysObjectId = _Device.SysObjectId


        Return Converter
    End Function

    ''' <summary>
    ''' 機器データのコンバートを行う(新規作成/上書きに対応) ※ユーザー管理、ブックマーク以外※
    ''' </summary>
    ''' <param name="_DeviceData">コンバート対象機器データオブジェクト</param>
    ''' <returns>コンバート後オブジェクト(CConverterから戻り)</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV70.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As Device.CDeviceData
        'コンバート先機器データオブジェクト作成
        Dim DeviceData As New Device.CDeviceData

        'アドレス帳
        DeviceData.Address = New Device.CAddress

        '短縮
        If _DeviceData.Address IsNot Nothing Then
            ' Each address book collection is converted only when present in the source; a missing
            ' one leaves that property as the new CAddress set it.
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループ
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'プログラムキー
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '認証機能
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has it, so for a source without it
            ' this method leaves the result's Authentication unset.
            DeviceData.Authentication = New Device.CAuthentication

            '認証設定
            Dim bAuthTrackConvertsubjectionSetting As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Nothing is passed as the target so ConvertItem builds a new setting, and the option
            ' flag decides how a track mode of "UserSelect" is resolved.
            DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bAuthTrackConvertsubjectionSetting)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' Users depend on both the application options and the monochrome flag, while
                ' tracks depend only on the monochrome flag.
                DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return DeviceData
    End Function
End Class
End Namespace
