' Converts top-level V422 device objects into V401 ones. DeviceToV401 copies the identifying
' fields of the device itself, while DataDataToV401 assembles the address-book and authentication
' parts by passing each collection to the per-type converters in the imported Address and UserAuth
' namespaces.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV401.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV401.UserAuth

Namespace V422toV401
    Public Class CConvertDevice
        ''' <summary>
        ''' Builds a fresh V401 device and copies only these six identity fields, so every other
        ''' member of the V401 object keeps its constructor value.
        ''' </summary>
        Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
            Dim dv As New DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
            With dv
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return dv
        End Function

        Public Shared Function DataDataToV401(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData
            Dim ddd As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers always receive
            ' a non-Nothing Address. Each collection is converted only when its source is present;
            ' otherwise it stays as the new CAddress leaves it.
            ddd.Address = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.CAddress
            With ddd.Address
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With

            ' Unlike Address, Authentication is created only when the source has one. AuthSetting
            ' is converted with Nothing as the destination, so CAuthSetting.ConvertItem allocates
            ' a new object, and the source AuthSetting must then be non-Nothing.
            If Not _DeviceData.Authentication Is Nothing Then
                ddd.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.CAuthentication
                With ddd.Authentication
                    .AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If

            Return ddd
        End Function
    End Class
End Namespace
