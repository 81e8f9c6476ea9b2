' Turns a device and its settings data, read in the V51 object model, into V63 objects.
' DevicetoV63 copies only the device's identifying fields. DataDatatoV63 rebuilds the address book
' and authentication sections, handing each collection to its converter in the matching V51toV63
' namespace. The application options and monochrome flag are not read here; they are only passed
' on to the user and card converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V51toV63.Admin

Namespace V51toV63
    ''' <summary>
    ''' CConvertDevice
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイスデータをV51で読み込んだものをV63に変換します
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV63(ByVal _Device As DataObjectV51.CDevice) As DataObjectV63.CDevice

            ' Only the six identification fields are copied; every other member of the new device
            ' keeps its constructor value.
            Dim retObject As New DataObjectV63.CDevice

            With retObject
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return retObject

        End Function

        ''' <summary>
        ''' デバイスデータをV51で読み込んだものをV63に変換します
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData

            ' _DeviceData must not be Nothing, as its members are read without a check.
            Dim retObject As New DataObjectV63.Device.CDeviceData

            'Address
            retObject.Address = New DataObjectV63.Device.CAddress

            ' The result always gets an Address object, even when the source has none. Each of its
            ' three collections is replaced only when the source collection exists; a missing one
            ' keeps the V63 default.
            If Not _DeviceData.Address Is Nothing Then
                'Address
                'Abbr
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    retObject.Address.AbbrCollection = V51toV63.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbr
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    retObject.Address.GroupAbbrCollection = V51toV63.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKey
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    retObject.Address.ProgramKeyCollection = V51toV63.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has it; otherwise it
            ' keeps its constructor value.
            If Not _DeviceData.Authentication Is Nothing Then

                ' AuthSetting is converted with Nothing as target, so CAuthSetting.ConvertItem
                ' creates a new V63 object for it.
                retObject.Authentication = New DataObjectV63.Device.CAuthentication

                'AuthSetting
                retObject.Authentication.AuthSetting = V51toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'MFPユーザ登録・認証の変換
                'AuthUser
                '設定項目のサイズが大きく変わっていたり、パスワードの暗号化が違うため、変換を行う。

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The options and monochrome flag go on unchanged for the user converter to
                    ' apply.
                    retObject.Authentication.UserCollection = V51toV63.UserAuth.CUser.CreateCollection( _
                                                                    _DeviceData.Authentication.UserCollection, _
                                                                    oAppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Card data gets only the monochrome flag, not the application options.
                    retObject.Authentication.TrackCollection = V51toV63.UserAuth.CTrack.CreateCollection( _
                                                                    _DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            Else
                '何もしない。
            End If
            Return retObject

        End Function

    End Class

End Namespace
