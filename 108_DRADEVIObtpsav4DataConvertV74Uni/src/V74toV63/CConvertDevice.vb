' Turns a V74 device and its device data into their V63 forms. DevicetoV63 copies the device
' identity fields. DataDatatoV63 assembles the V63 data from the Address and UserAuth converters,
' passing the application options and the monochrome flag down to the user-authentication
' converters.
Namespace V74toV63
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new V63 device carrying only the six identity fields copied here. The source
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Shared Function DevicetoV63(_Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV63.CDevice

            Dim oDev As New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice

            oDev.FWVersion = _Device.FWVersion
            oDev.HostAddress = _Device.HostAddress
            oDev.MacAddress = _Device.MacAddress
            oDev.ModelName = _Device.ModelName
            oDev.SysName = _Device.SysName
            oDev.SysObjectId = _Device.SysObjectId

            Return oDev

        End Function

        ''' <summary>
        ''' The result always has an Address object, even when the source has none. Each address
        ''' collection is converted only when it is present on the source, and Authentication is
        ''' built only when the source has it.
        ''' </summary>
        Public Overloads Shared Function DataDatatoV63(_DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData

            Dim _AppData As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData
            _AppData.Address = New DataObjectV63.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _AppData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _AppData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _AppData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                _AppData.Authentication = New DataObjectV63.Device.CAuthentication

                ' 機能別一括が変更する場合はカラーの設定をユーザーが選べるか無視してカラーの機能制限を掛けられるかを選ぶ
                ' true:  ユーザーが選ぶ
                ' false: バイパスする
                Dim bBulkFunctionConvertUserSelect As Boolean

                ' _AppOption is read here without a check, so it must be set whenever the source
                ' carries authentication data. The flag goes to CAuthSetting.ConvertItem as its
                ' IsNeedTrack argument, where it decides how a UserSelect track type is mapped.
                bBulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect

                With _AppData.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bBulkFunctionConvertUserSelect)
                End With

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _AppData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _AppData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return _AppData

        End Function


    End Class
End Namespace
