' Converts a v5.15s device into v7.4 data objects. DevicetoV74 copies the device identity fields
' onto a new object. DataDatatoV74 builds the device data by handing each source section that is
' present to its converter: the address book, group and program key collections, then the
' authentication settings, users and tracks. Sections missing in the source are skipped. The app
' option and the monochrome flag are only passed through to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Admin

Namespace V515stoV74
    Public Class CConvertDevice
        ''' <summary>
        ''' プラグインインターフェースのデータオブジェクトのコンバート
        ''' </summary>
        ''' <param name="_Device">変換元データオブジェクト</param>
        ''' <returns>変換したデータオブジェクト</returns>
        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV515s.CDevice) As DataObjectV74.CDevice

            Dim objNewDevice As DataObjectV74.CDevice

            objNewDevice = New DataObjectV74.CDevice()

            ' Only these six identifying fields are carried over; every other member of the new
            ' device keeps whatever its constructor set.
            objNewDevice.FWVersion = _Device.FWVersion
            objNewDevice.HostAddress = _Device.HostAddress
            objNewDevice.MacAddress = _Device.MacAddress
            objNewDevice.ModelName = _Device.ModelName
            objNewDevice.SysName = _Device.SysName
            objNewDevice.SysObjectId = _Device.SysObjectId

            Return objNewDevice

        End Function

        ''' <summary>
        ''' v5.15s -> v7.4
        ''' </summary>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV515s.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean _
          ) As DataObjectV74.Device.CDeviceData

            Dim _NewDeviceData = New DataObjectV74.Device.CDeviceData()


            '--- アドレス帳 ---
            _NewDeviceData.Address = New DataObjectV74.Device.CAddress()
            ' The destination address container is always created, even when the source has none,
            ' so the result's Address is never Nothing. Each collection is converted only when its
            ' source collection exists; otherwise it stays as the constructor left it.
            If (Not _DeviceData.Address Is Nothing) Then
                'アドレス帳
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    _NewDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'グループアドレス帳
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _NewDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラムキー
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _NewDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '--- ユーザー認証設定 ---
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one.
                ' AuthSetting is then converted with dest Nothing, so CAuthSetting.ConvertItem
                ' always creates a fresh settings object.
                _NewDeviceData.Authentication = New DataObjectV74.Device.CAuthentication

                'ユーザー認証設定
                _NewDeviceData.Authentication.AuthSetting = _
                    CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                        dest:=Nothing)

                'ユーザー・トラック情報
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only by the user conversion, and IsMonochrome only by the
                    ' track conversion below.
                    _NewDeviceData.Authentication.UserCollection = _
                     CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                            oAppOption)
                End If

                'トラック
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _NewDeviceData.Authentication.TrackCollection = _
                     CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _NewDeviceData
        End Function
    End Class
End Namespace
