' Builds DataObjectV422 device objects from their DataObjectV50 forms. DeviceToV422 copies the
' device identity fields into a new object. DataDataToV422 builds new device data by handing each
' address and authentication collection to its own converter in the Address and UserAuth
' namespaces. Both return newly created objects.
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V50toV422
    ''' <summary>
    ''' CDeviceのコンバートを行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' CDeviceのコンバートを行う
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV422(ByVal _Device As DataObjectV50.CDevice) As DataObjectV422.CDevice
            Dim _Device_V422 As New DataObjectV422.CDevice
            With _Device_V422
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _Device_V422
        End Function

        ''' <summary>
        ''' _AppOption goes whole to the user converter, but only its BulkFunctionConvertUserSelect
        ''' flag reaches the auth setting, where it decides what a UserSelect track type becomes.
        ''' </summary>
        Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.CDeviceData
            Dim _DeviceData_V422 As New DataObjectV422.Device.CDeviceData

            'Addressの変換方法
            _DeviceData_V422.Address = New DataObjectV422.Device.CAddress
            ' The new CAddress above exists even when the source has no address, so the result
            ' always has one. Each collection is converted only when the source has it; otherwise
            ' it is left as the new object sets it.
            If Not _DeviceData.Address Is Nothing Then
                'AbbrCollectionの変換を行う
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData_V422.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbrCollectionの変換を行う
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData_V422.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKeyCollectionをコンバートする
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData_V422.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証の変換を行う
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                ' AuthSetting is converted with Nothing as dest, so ConvertItem creates it; the
                ' source AuthSetting is read without a check.
                _DeviceData_V422.Authentication = New DataObjectV422.Device.CAuthentication

                'AuthSetのコンバートを行う
                _DeviceData_V422.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                'UserCollectionのコンバートに必要なデータがある場合コンバートを実行する
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceData_V422.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'TrackCollectionのコンバートに必要なデータがある場合コンバートを実行する
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceData_V422.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceData_V422
        End Function

    End Class
End Namespace
