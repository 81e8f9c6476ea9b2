' Converts device identity and device data from the v4.22 object model to the v3.0 one. It copies
' simple properties directly and passes each address and user-authentication collection to its own
' converter. DeviceToV30 and DataDataToV30 are independent, and each returns a newly created v3.0
' object.
Imports System
Imports System.Text

Namespace V422toV30

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the six identity properties as is, with no reformatting of the version, host or
        ''' MAC values.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Dim D As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            With D
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return D
        End Function

        Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Dim DD As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Try
                ' Address is always created, even when the source has none, so callers always get
                ' a non-null Address. Each collection is converted only when the source one
                ' exists; otherwise it stays as the new CAddress initialises it.
                DD.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then DD.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then DD.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then DD.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
                ' Authentication stays at the CDeviceData default when the source has none. When
                ' it is present, AuthSetting is converted with Nothing as dest so a new object is
                ' made, which requires the source AuthSetting to be non-null.
                If _DeviceData.Authentication IsNot Nothing Then
                    DD.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication
                    DD.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then DD.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then DD.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
                Return DD
            Catch ex As Exception
                ' Rethrows the original exception with its stack trace intact, so failures from
                ' any nested converter reach the caller unchanged.
                Throw
            End Try
        End Function

    End Class

End Namespace
