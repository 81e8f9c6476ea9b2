' Maps V34 device objects to V421. DeviceToV421 copies six identity fields into a new CDevice.
' DataDataToV421 builds a new CDeviceData that always has a fresh Address. It fills the
' abbreviated-number collection and the authentication data only when the matching source parts
' exist, delegating to the CAbbr, CAuthSetting, CUser and CTrack converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Namespace V34toV421

    Public Class CConvertDevice

        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV34.CDevice) As DataObjectV421.CDevice
            Dim obj As New DataObjectV421.CDevice
            obj.FWVersion = _Device.FWVersion
            obj.HostAddress = _Device.HostAddress
            obj.MacAddress = _Device.MacAddress
            obj.ModelName = _Device.ModelName
            obj.SysName = _Device.SysName
            obj.SysObjectId = _Device.SysObjectId
            Return obj


        End Function

        Public Shared Function DataDataToV421(ByVal source As DataObjectV34.Device.CDeviceData) _
                                              As DataObjectV421.Device.CDeviceData

            'Create target object
            Dim objData As New DataObjectV421.Device.CDeviceData

            'Address

            objData.Address = New CAddress

            ' When source.Address is Nothing, the result still carries the empty CAddress created
            ' above rather than Nothing.
            If source.Address Is Nothing Then
                'Do Nothing
            Else
                'AbbrNumber
                If source.Address.AbbrCollection Is Nothing Then
                    'Do nothing 
                Else
                    objData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If

            '--------------------COMMON --------------------------------
            '09. Authentication

            If source.Authentication Is Nothing Then
            Else
                ' Authentication stays unset when the source has none. Passing Nothing as dest
                ' makes CAuthSetting.ConvertItem create the setting object.
                objData.Authentication = New DataObjectV421.Device.CAuthentication
                objData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' A Nothing user or track collection is skipped, leaving whatever the new
                ' CAuthentication holds by default.
                If source.Authentication.UserCollection Is Nothing Then
                Else
                    objData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If source.Authentication.TrackCollection Is Nothing Then
                Else
                    objData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If
            Return objData
        End Function


    End Class

End Namespace
