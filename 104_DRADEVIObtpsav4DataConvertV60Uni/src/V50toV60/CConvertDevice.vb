' Builds V60 device objects from their V50 counterparts. DevicetoV60 copies the device's identity
' fields. DataDatatoV60 assembles the device data by delegating the address book and
' user-authentication pieces to the per-type converters in the V50toV60 Address and UserAuth
' namespaces. Each V50 part is converted only when it is present, so absent source sections stay
' as the new V60 object starts them.
Namespace V50toV60
    ''' <summary>device device setting </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' device convert 
        ''' </summary>
        ''' <param name="_Device">source device data</param>
        ''' <returns>dest device data</returns>
        Public Shared Function DevicetoV60(ByVal _Device As DataObjectV50.CDevice) As DataObjectV60.CDevice
            ' Always returns a new object; the six identity values, such as model name and MAC
            ' address, are copied as they are.
            Dim devicedata As New DataObjectV60.CDevice
            With devicedata
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return devicedata
        End Function

        ''' <summary>device setting convert</summary>
        ''' <param name="_DeviceData">source device setting</param>
        ''' <param name="oAppOption">app option for auth</param>
        ''' <returns>dest device setting</returns>
        Public Shared Function DataDatatoV60(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                 ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
            Dim DeviceDataV60 As New DataObjectV60.Device.CDeviceData

            ' Address is created even when the source has none, so callers always receive an
            ' Address object. Its collections are filled only for the source collections that
            ' exist.
            DeviceDataV60.Address = New DataObjectV60.Device.CAddress()

            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceDataV60.Address.AbbrCollection = DataConvertV60.UnityToUnity.V50toV60.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceDataV60.Address.GroupAbbrCollection = DataConvertV60.UnityToUnity.V50toV60.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceDataV60.Address.ProgramKeyCollection = DataConvertV60.UnityToUnity.V50toV60.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Unlike Address, Authentication is created only when the source carries one. A source
            ' without authentication leaves that property as the new CDeviceData sets it.
            If _DeviceData.Authentication IsNot Nothing Then

                DeviceDataV60.Authentication = New DataObjectV60.Device.CAuthentication()

                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create a fresh
                ' setting object.
                DeviceDataV60.Authentication.AuthSetting = DataConvertV60.UnityToUnity.V50toV60.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user conversion receives both the app option and the monochrome flag;
                    ' the track conversion below receives only the monochrome flag.
                    DeviceDataV60.Authentication.UserCollection = DataConvertV60.UnityToUnity.V50toV60.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceDataV60.Authentication.TrackCollection = DataConvertV60.UnityToUnity.V50toV60.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return DeviceDataV60
        End Function
    End Class
End Namespace
