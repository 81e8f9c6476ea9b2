' Maps top-level V422 device objects onto V32 ones. DeviceToV32 copies six identity fields into a
' new CDevice. DataDataToV32 builds a new CDeviceData whose address book and authentication parts
' are produced by the converters under UnityToUnity.V422toV32. Each optional source part is
' converted only when it is not Nothing, and the parts left out keep whatever the new V32 objects
' start with.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V422toV32
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV422.CDevice) As CDevice

            With _Device
                ' A new V32 device is made on every call. The source must not be Nothing, since
                ' its fields are read directly.
                Dim v32Device As New CDevice()
                v32Device.FWVersion = _Device.FWVersion
                v32Device.HostAddress = _Device.HostAddress
                v32Device.MacAddress = _Device.MacAddress
                v32Device.ModelName = _Device.ModelName
                v32Device.SysName = _Device.SysName
                v32Device.SysObjectId = _Device.SysObjectId
                Return v32Device
            End With

        End Function

        ''' <summary>
        ''' CDeviceData
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV422.Device.CDeviceData) As V32.Device.CDeviceData

            With _DeviceData
                Dim v32DeviceData As New V32.Device.CDeviceData

                ' The address object is always created, even when the source has no address. The
                ' result therefore always carries one, and any collection whose source is Nothing
                ' stays as the new CAddress sets it.
                v32DeviceData.Address = New V32.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        v32DeviceData.Address.AbbrCollection = UnityToUnity.V422toV32.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        v32DeviceData.Address.GroupAbbrCollection = UnityToUnity.V422toV32.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        v32DeviceData.Address.ProgramKeyCollection = UnityToUnity.V422toV32.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Unlike the address, authentication is created only when the source has it.
                ' Otherwise it is left as the new CDeviceData sets it.
                If Not _DeviceData.Authentication Is Nothing Then
                    v32DeviceData.Authentication = New V32.Device.CAuthentication

                    ' AuthSetting is converted without a Nothing check. Passing Nothing as the
                    ' destination makes CAuthSetting.ConvertItem create a fresh object. The source
                    ' AuthSetting must exist, because its members are read.
                    v32DeviceData.Authentication.AuthSetting = UnityToUnity.V422toV32.UserAuth.CAuthSetting.ConvertItem(.Authentication.AuthSetting, Nothing)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        v32DeviceData.Authentication.UserCollection = UnityToUnity.V422toV32.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        v32DeviceData.Authentication.TrackCollection = UnityToUnity.V422toV32.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
                Return v32DeviceData

            End With

        End Function

    End Class

End Namespace
