' Converts a v3.1 device and its device data into new v5.1 objects. DeviceTov51 copies the
' identifying fields of a device. DataDataTov51 builds new device data and hands the address
' abbreviations and the authentication parts to converters in the UnityToUnity.V31tov51
' namespaces, skipping any part whose source is Nothing. The oAppOption argument goes only to the
' user collection converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V31tov51

    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object that carries only these six identifying fields.
        ''' </summary>
        Public Shared Function DeviceTov51(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV51.CDevice
            Dim oDev As v4.DataObjectV51.CDevice = New v4.DataObjectV51.CDevice()
            oDev.FWVersion = _Device.FWVersion
            oDev.HostAddress = _Device.HostAddress
            oDev.MacAddress = _Device.MacAddress
            oDev.ModelName = _Device.ModelName
            oDev.SysName = _Device.SysName
            oDev.SysObjectId = _Device.SysObjectId
            Return oDev
        End Function

        Public Shared Function DataDataTov51(ByVal source As v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV51.Device.CDeviceData
            Dim dest As v4.DataObjectV51.Device.CDeviceData = New v4.DataObjectV51.Device.CDeviceData

            ''-------------Address
            dest.Address = New v4.DataObjectV51.Device.CAddress()
            ' dest.Address is always created, even when the source has no address, so it is never
            ' Nothing; AbbrCollection is set only when the source has both an address and a list.
            If (Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing) Then
                dest.Address.AbbrCollection = v4.DataConvertV51.UnityToUnity.V31tov51.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ''-------------Authentication
            If (Not source.Authentication Is Nothing) Then
                ' Authentication is created only when the source has one; otherwise it keeps
                ' whatever the new CDeviceData holds.
                dest.Authentication = New v4.DataObjectV51.Device.CAuthentication
                ' AuthSetting is passed without a null check, with Nothing as the destination
                ' argument.
                dest.Authentication.AuthSetting = UnityToUnity.V31tov51.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not source.Authentication.UserCollection Is Nothing) Then
                    dest.Authentication.UserCollection = UnityToUnity.V31tov51.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    dest.Authentication.TrackCollection = UnityToUnity.V31tov51.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return (dest)

        End Function

    End Class


End Namespace
