' Converts version 4.0 device objects into their version 5.4 equivalents. DevicetoV54 copies six
' identity fields into a new device object. DataDatatoV54 builds the settings tree, the address
' book and user authentication, by handing each sub-collection to its own converter. Every
' converter is called with the source object's data, so each call returns a newly built version
' 5.4 object and never edits the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v2.Plugin
Namespace V40toV54
Public Class CConvertDevice

#Region "デバイス情報"
    ''' <summary>
    ''' デバイス情報
    ''' </summary>
    ''' <param name="_Device">デバイス情報 v4.0</param>
    ''' <returns>デバイス情報 v5.4</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV54(ByVal _Device As DataObjectV40.CDevice) As CDevice

        Dim dest As New CDevice()

        dest.FWVersion = _Device.FWVersion
        dest.HostAddress = _Device.HostAddress
        dest.MacAddress = _Device.MacAddress
        dest.ModelName = _Device.ModelName
        dest.SysName = _Device.SysName
        dest.SysObjectId = _Device.SysObjectId

        Return dest
    End Function
#End Region

#Region "設定項目"
    ''' <summary>
    ''' 設定項目
    ''' </summary>
    ''' <param name="source">設定項目 v4.0</param>
    ''' <param name="oAppOption">アプリケーションオプションインターフェース</param>
    ''' <returns>設定項目 v5.4</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV54(ByVal source As DataObjectV40.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As Device.CDeviceData

        'デバイス情報管理(V4.0は未使用)

        Dim dest As New Device.CDeviceData()


        '短縮情報（アドレス帳）
        dest.Address = New Device.CAddress()
        ' dest.Address is always created, even when the source has no address book. A missing
        ' source Address or AbbrCollection leaves the collection as the new CAddress constructor
        ' set it.
        If Not (source.Address Is Nothing) Then
            If Not (source.Address.AbbrCollection Is Nothing) Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        ' ユーザー認証
        If Not (source.Authentication Is Nothing) Then

            ' Authentication is only created when the source has one. Otherwise
            ' dest.Authentication keeps whatever the new CDeviceData constructor gave it.
            dest.Authentication = New Device.CAuthentication()

            ' ユーザー認証
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            ' ユーザー（アカウント情報）
            If Not (source.Authentication.UserCollection Is Nothing) Then
                ' Of the three collection converters here, only the user converter takes
                ' oAppOption.
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            ' 部門管理トラック
            If Not (source.Authentication.TrackCollection Is Nothing) Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If

        End If


        Return dest

    End Function

#End Region
End Class
End Namespace
