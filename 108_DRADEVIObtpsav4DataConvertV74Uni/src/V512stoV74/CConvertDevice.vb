' Converts a V512s device record and its address and authentication data into new V74 objects.
' DevicetoV74 copies the device identity fields one by one. DataDatatoV74 hands each collection to
' the converters in the Address and UserAuth namespaces, passing along the application option and
' the monochrome flag that those converters take.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V512stoV74

    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceの変換を行います
        ''' </summary>
        ''' <param name="_Device">元データ</param>
        ''' <returns>変換したデータ</returns>
        ''' <remarks>項目が追加された場合、CDeviceが可変長であった場合、設計の見直しが必要です。</remarks>
        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV74.CDevice
            ' Only these six identity fields are carried over, and any other V74 CDevice member
            ' keeps its constructor value.
            Dim oDeviceV74 As New DataObjectV74.CDevice
            oDeviceV74.FWVersion = _Device.FWVersion
            oDeviceV74.HostAddress = _Device.HostAddress
            oDeviceV74.MacAddress = _Device.MacAddress
            oDeviceV74.ModelName = _Device.ModelName
            oDeviceV74.SysName = _Device.SysName
            oDeviceV74.SysObjectId = _Device.SysObjectId

            Return oDeviceV74
        End Function

        ''' <summary>
        ''' CDeviceDataの変換を行います
        ''' </summary>
        ''' <param name="_DeviceData">元データ</param>
        ''' <returns>変換したデータ</returns>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

            ' The result always gets a new CAddress, even when the source has no address, so
            ' iDeviceData.Address is never left unset here. Each address collection is assigned
            ' only when its source collection exists and otherwise keeps the CAddress default.
            Dim iDeviceData As New DataObjectV74.Device.CDeviceData
            iDeviceData.Address = New DataObjectV74.Device.CAddress
            With iDeviceData.Address

                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then

                        '差分処理が必要なので変更

                        .AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then

                        '差分処理が必要なので変更

                        .GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With

            ' Authentication is created only when the source has it, so a missing source leaves
            ' the V74 Authentication at its default. AuthSetting is converted into a newly created
            ' object because Nothing is passed as the destination.
            If Not _DeviceData.Authentication Is Nothing Then
                iDeviceData.Authentication = New DataObjectV74.Device.CAuthentication

                iDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    iDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption) 'oAppOptionの存在を定義しないためApp層にて設定
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome goes only to the track conversion, while the user conversion
                    ' receives the application option instead.
                    iDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If


            Return iDeviceData
        End Function

    End Class
End Namespace
