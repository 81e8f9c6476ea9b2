' Converts 3.2.2 device objects into new 6.2 device objects. DevicetoV62 copies six identity
' fields straight across. DataDatatoV62 builds a fresh 6.2 device data object and always gives it
' an empty address container. It fills the abbreviation collection only when the source has one,
' and builds authentication only when the source has it, passing the auth setting, users and
' tracks to the converters in the UserAuth namespace. oAppOption reaches only the user conversion,
' and IsMonochrome reaches only the track conversion.
Option Explicit On
Option Strict On
Imports CPDevice_v322 = DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
Imports DO_V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device

Imports CPDevice_v62 = DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
Imports DO_V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device

Namespace V322toV62
    Public Class CConvertDevice

#Region "CDevice"
        ''' <summary>
        ''' Convert 3.2.2 CDevice to 6.2 CDevice
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV62(ByVal _Device As CPDevice_v322) As CPDevice_v62
            ' Convert CDevice
            Dim objDevice_v62 As New CPDevice_v62()
            ' Each field is assigned as is, with no conversion; any other property of the new 6.2
            ' object keeps whatever its constructor gives it.
            objDevice_v62.FWVersion = _Device.FWVersion
            objDevice_v62.HostAddress = _Device.HostAddress
            objDevice_v62.MacAddress = _Device.MacAddress
            objDevice_v62.ModelName = _Device.ModelName
            objDevice_v62.SysName = _Device.SysName
            objDevice_v62.SysObjectId = _Device.SysObjectId
            Return objDevice_v62
        End Function
#End Region

        ''' <summary>
        ''' Convert 3.2.2 CDeviceData to 6.2 CDeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV62(ByVal source As DO_V322.CDeviceData _
                                       , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       , ByVal IsMonochrome As Boolean) As DO_V62.CDeviceData

            ' The result is always a new object, so the source is only read.
            Dim objDevice As New DO_V62.CDeviceData
            ' Convert Address
            objDevice.Address = New DO_V62.CAddress
            ' Both the address and its collection must be present. If either is Nothing, the
            ' result still has a non-null Address, but its AbbrCollection is never assigned.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                objDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' When the source has no authentication, the result's Authentication is never
            ' assigned, and user and track conversion is skipped entirely.
            If Not source.Authentication Is Nothing Then
                ' Convert Authentication
                objDevice.Authentication = New DO_V62.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create a new 6.2 auth setting.
                ' AuthSetting itself is not null-checked here, and ConvertItem reads its members
                ' directly, so it must be present.
                objDevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' User and track collections are each converted only when present; a missing
                    ' one leaves the 6.2 collection at its default.
                    objDevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    objDevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return objDevice
        End Function
    End Class
End Namespace
