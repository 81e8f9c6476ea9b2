' Builds V5211 device objects from V401 ones and passes nested address and authentication data to
' the converters in the Address and UserAuth namespaces. Devicetov5211 copies the device identity.
' DataDatatov5211 assembles the address book and authentication parts and skips any source part
' that is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace V401tov5211
    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity fields are copied, so every other property of the new device keeps
        ''' whatever its constructor sets.
        ''' </summary>
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

            tmp.FWVersion = _Device.FWVersion
            tmp.HostAddress = _Device.HostAddress
            tmp.MacAddress = _Device.MacAddress
            tmp.ModelName = _Device.ModelName
            tmp.SysName = _Device.SysName
            tmp.SysObjectId = _Device.SysObjectId
            Return tmp
        End Function

        Public Shared Function DataDatatov5211(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
            Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

            ' The address container is created even when the source has no address. The result
            ' therefore always has a non-null Address, and its collections stay unset for any
            ' missing source parts.
            tmp.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    tmp.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    tmp.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    tmp.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not _DeviceData.Authentication Is Nothing Then
                tmp.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication
                With tmp.Authentication
                    ' AuthSetting is converted without a null check, so a source Authentication
                    ' must carry one. Passing Nothing makes ConvertItem create a fresh
                    ' destination, and that object is taken from the return value.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' Only the user conversion receives the application options.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)

                    End If
                End With
            End If

            Return tmp
        End Function


    End Class
End Namespace
