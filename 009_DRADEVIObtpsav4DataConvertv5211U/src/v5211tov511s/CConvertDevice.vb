' Turns a v5211 device record and its data into v511s objects by handing each part to the per-area
' converters imported here. Devicetov511s copies the device's identity fields. DataDatatov511s
' assembles the address book and authentication data, and passes the application options down so
' that user and tracking conversion can follow the bulk user-select choice. Each sub-collection is
' converted only when the source holds one.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Address
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.UserAuth

Namespace v5211tov511s
    Public Class CConvertDevice

        Public Shared Function Devicetov511s(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV511s.CDevice
            Dim objDevice As New DataObjectV511s.CDevice
            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function


        Public Shared Function DataDatatov511s(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.CDeviceData
            Dim dest As New DataObjectV511s.Device.CDeviceData
            ' The destination Address is always created, even when the source has none, so callers
            ' get an address object whose collections stay at their defaults unless they are
            ' converted below.
            dest.Address = New DataObjectV511s.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    dest.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    dest.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it; otherwise dest.Authentication
            ' is not assigned here.
            If _DeviceData.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV511s.Device.CAuthentication
                Dim bool As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing makes ConvertItem build a new setting, and the flag decides
                ' whether a source TrackType of "UserSelect" becomes "OnWithUserAuthentication" or
                ' "None". AuthSetting is read without a null check, so it must be present whenever
                ' Authentication is.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bool)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


    End Class
End Namespace
