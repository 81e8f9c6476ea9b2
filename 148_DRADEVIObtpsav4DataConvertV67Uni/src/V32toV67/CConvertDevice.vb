' Converts device records from the v3 data objects into their v4 counterparts. DevicetoV67 copies
' a device's identity fields one to one into a new object. DataDatatoV67 builds a new device-data
' object and hands its address abbreviations and authentication sections to the converter classes
' under Address and UserAuth. Source sections that are Nothing are skipped, so the matching target
' parts keep their defaults. The application option is passed on only to the user conversion.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV67
Public Class CConvertDevice

    ''' <summary>
    ''' 登録する装置情報をセットする
    ''' </summary>
    ''' <param name="_Device">対象となるデバイス</param>
    ''' <returns>登録する装置情報</returns>
    Public Shared Function DevicetoV67(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice

        ' A new target is created on every call and the source is only read, so each call returns
        ' a separate object.
        Dim _ConvertDevice As New DataObjectV67.CDevice

        With _ConvertDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _ConvertDevice

    End Function
    ''' <summary>
    ''' 登録するデバイス情報をｾｯﾄする
    ''' </summary>
    ''' <param name="source">対象となるデバイス情報</param>
    ''' <returns>登録するデバイス情報</returns>
    Public Shared Function DataDatatoV67(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.CDeviceData
        Dim objDeviceData As New DataObjectV67.Device.CDeviceData
        ' The address object is created unconditionally, so the result has a non-null Address even
        ' when the source has none; only the abbreviation collection depends on the source.
        objDeviceData.Address = New DataObjectV67.Device.CAddress
        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        If Not source.Authentication Is Nothing Then
            objDeviceData.Authentication = New DataObjectV67.Device.CAuthentication
            With objDeviceData.Authentication
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh setting
                ' object and return it.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem _
                                    (source.Authentication.AuthSetting, _
                                     Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End With
        End If

        Return objDeviceData

    End Function


End Class
End Namespace
