' Builds V521 device objects from V72 ones. DeviceToV521 copies the device identity fields into a
' new object. DataDataToV521 assembles the device data by handing the address book collections and
' the authentication block to their per-type converters, and it passes the application options and
' the monochrome flag down to the user and tracking conversions. Both methods return newly created
' objects and only read from the source.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV521
    ''' <summary>
    ''' DeviceをV52ユニットへ
    ''' </summary>
    Public Class CConvertDevice

#Region "Device"
        ''' <summary>
        ''' Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>変換先Device</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV72.CDevice) As DataObjectV521.CDevice

            ' Only these six identity fields are carried over; every other member of the new
            ' device keeps what its constructor gives it. _Device must be non-null.
            Dim converted As New DataObjectV521.CDevice

            With converted
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With
            Return converted

        End Function

        ''' <summary>
        ''' デバイスデータ 
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns>変換先デバイスデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, _
                ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

            Dim converted As New DataObjectV521.Device.CDeviceData

            'Address
            converted.Address = New DataObjectV521.Device.CAddress
            ' An Address object is always created, even when the source has none, so callers can
            ' read converted.Address without a null check. Each sub-collection is converted only
            ' when its source collection exists; otherwise the new CAddress default is left in
            ' place.
            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    converted.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    converted.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    converted.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証連動設定
            If Not (_DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has one. Without a source
                ' authentication block, the result's Authentication stays at its default.
                converted.Authentication = New DataObjectV521.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh setting.
                ' The source AuthSetting must be non-null because ConvertItem reads its members
                ' directly.
                converted.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    converted.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Both the user and track conversions receive the application options, but
                    ' only the tracking conversion also receives IsMonochrome.
                    converted.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return converted

        End Function

#End Region

    End Class
End Namespace
