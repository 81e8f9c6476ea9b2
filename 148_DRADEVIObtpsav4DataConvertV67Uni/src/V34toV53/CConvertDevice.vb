' Builds V53 device objects from V34 ones. DevicetoV53 copies the identity fields of a device one
' to one. DataDatatoV53 builds the device data by handing each sub-part to its own converter:
' address abbreviations, the authentication setting, users and tracks. Only the user converter
' receives the app option. Each call returns a newly created V53 object.
Namespace V34toV53

    Public Class CConvertDevice

        ''' <summary>
        ''' Fields are read with no null check, so _Device must not be Nothing; each value is
        ''' assigned directly to the same-named V53 property.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice
            Dim oDevice As DataObjectV53.CDevice = New DataObjectV53.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
            Dim oDeviceData As DataObjectV53.Device.CDeviceData = New DataObjectV53.Device.CDeviceData()

            ' АḊ ьˋDeviceDataїE Addressїĳ 
            oDeviceData.Address = New DataObjectV53.Device.CAddress()
            If (source.Address IsNot Nothing) Then
                If (source.Address.AbbrCollection IsNot Nothing) Then
                    oDeviceData.Address.AbbrCollection = UnityToUnity.V34toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' АḊ ьˋDeviceDataїE Authenticationї
            If (source.Authentication IsNot Nothing) Then
                oDeviceData.Authentication = New DataObjectV53.Device.CAuthentication()
                ' AuthSetting is read without a null check, so a source Authentication must carry
                ' one; passing Nothing as dest makes the converter build a new setting.
                oDeviceData.Authentication.AuthSetting = UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    ' Only the user converter takes oAppOption; the track and abbreviation
                    ' converters get the collection alone.
                    oDeviceData.Authentication.UserCollection = UnityToUnity.V34toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    oDeviceData.Authentication.TrackCollection = UnityToUnity.V34toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return oDeviceData
        End Function

    End Class

End Namespace
