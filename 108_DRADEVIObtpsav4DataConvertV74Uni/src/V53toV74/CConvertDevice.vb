' Converts a V53 device record and its device data into the V74 types. DevicetoV74 copies the
' device identity fields. DataDatatoV74 assembles the address and authentication sections by
' handing each sub-collection to its own converter class in the V53toV74 namespace. The app option
' and the monochrome flag are only passed through to the authentication converters.
Imports DRADEVIO.BT.PSA

Namespace V53toV74
Public Class CConvertDevice

#Region "DeviceV53→DeviceV74"
    ''' <summary>
    ''' DeviceAdmin設定
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns>V74用のDeviceオブジェクト</returns>
    ''' <remarks>2018.02.20</remarks>
    Public Shared Function DevicetoV74(ByVal _Device As BT.PSA.V4.DataObjectV53.CDevice) As BT.PSA.V4.DataObjectV74.CDevice


        ' A new V74 device is built on each call, and only these six identity fields are copied.
        ' Every other property keeps whatever the new object starts with.
        Return New DataObjectV74.CDevice With {.FWVersion = _Device.FWVersion,
                                               .HostAddress = _Device.HostAddress,
                                               .MacAddress = _Device.MacAddress,
                                               .ModelName = _Device.ModelName,
                                               .SysName = _Device.SysName,
                                               .SysObjectId = _Device.SysObjectId}

    End Function

    ''' <summary>
    ''' DeviceData設定
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <param name="_AppOption"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns>V74用のDeviceDataオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
                                           ByVal _AppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean _
                                           ) As DataObjectV74.Device.CDeviceData

        ' The result is always a new object. Authentication is assigned only when the source has
        ' one, so callers should allow for it being unset.
        Dim _DeviceData74 As New DataObjectV74.Device.CDeviceData

        '★★★ V5.1 アプリケーション個別変換処理 ★★★
        ' 本来はAppModelTypeによって分岐するべきだが、実行タイミングがプラグインよりも外側
        ' であるため、可能であればAppOpitionによってもよいかもしれない

        'Address
        _DeviceData74.Address = New DataObjectV74.Device.CAddress
        With _DeviceData74.Address
            ' Address is always replaced with a new CAddress, even when the source has no address.
            ' Each of the three collections is converted only when present in the source;
            ' otherwise it keeps whatever the new CAddress holds.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .AbbrCollection = V53toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .GroupAbbrCollection = V53toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .ProgramKeyCollection = V53toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
        End With

        'Authentication
        If Not _DeviceData.Authentication Is Nothing Then
            _DeviceData74.Authentication = New DataObjectV74.Device.CAuthentication
            With _DeviceData74.Authentication
                ' AppOptionからの情報取得の為、逐次取得
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the destination, so ConvertItem creates a fresh V74 auth
                ' setting.
                .AuthSetting = V53toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    .UserCollection = V53toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = V53toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        '★★★ V5.1 アプリケーション個別変換処理 ★★★

        Return _DeviceData74
    End Function
#End Region

End Class
End Namespace
