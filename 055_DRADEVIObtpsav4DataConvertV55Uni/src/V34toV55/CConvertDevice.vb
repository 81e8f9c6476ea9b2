' Copies V34 device objects into new V55 objects. DevicetoV55 copies the identity fields one by
' one. DataDatatoV55 builds the address and authentication parts of the device data and passes
' each nested collection or setting to its own converter in the Address and UserAuth namespaces.
' It then returns the assembled V55 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V34toV55
    Public Class CConvertDevice

#Region "Device"

        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <param name="_Device">データオブジェクト</param>
        ''' <returns>変換後データオブジェクト</returns>
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV34.CDevice) As DataObjectV55.CDevice

            ' A fresh V55 object is created on every call, and the six identity fields are copied
            ' as they are, with no change of format.
            Dim objNewDevice As New DataObjectV55.CDevice
            objNewDevice.FWVersion = _Device.FWVersion
            objNewDevice.HostAddress = _Device.HostAddress
            objNewDevice.MacAddress = _Device.MacAddress
            objNewDevice.ModelName = _Device.ModelName
            objNewDevice.SysName = _Device.SysName
            objNewDevice.SysObjectId = _Device.SysObjectId

            Return objNewDevice

        End Function

        ''' <summary>
        ''' デバイスデータ
        ''' </summary>
        ''' <param name="source">データオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後データオブジェクト</returns>
        Public Shared Function DataDatatoV55(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV55.Device.CDeviceData
            Dim newDeviceData As New DataObjectV55.Device.CDeviceData()

            ' The Address part is created even when the source has none, so the result always
            ' carries an Address object. Its abbreviation collection is filled only when the
            ' source has one.
            newDeviceData.Address = New DataObjectV55.Device.CAddress()
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    newDeviceData.Address.AbbrCollection = _
                          Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Unlike Address, Authentication stays Nothing in the result when the source has none,
            ' and its collections are converted only when present.
            If Not (source.Authentication) Is Nothing Then

                newDeviceData.Authentication = New DataObjectV55.Device.CAuthentication()
                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create a new
                ' V55 setting and return it.
                newDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user collection converter receives the application option; the
                    ' track and abbreviation converters get the source collection alone.
                    newDeviceData.Authentication.UserCollection = _
                          UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    newDeviceData.Authentication.TrackCollection = _
                          UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return newDeviceData

        End Function

#End Region

    End Class
End Namespace
