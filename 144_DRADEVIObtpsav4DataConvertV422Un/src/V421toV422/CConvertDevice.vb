' Builds V422 device objects from V421 ones. DeviceToV422 copies a device's identifying fields.
' DataDataToV422 rebuilds the address and authentication data by handing each part to the matching
' V421toV422 converter, and it skips parts the source lacks. Both functions return newly created
' objects.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV422
Public Class CConvertDevice

    ''' <summary>
    ''' Only the six identity fields below are carried over; other members of the new V422 device
    ''' keep the values its constructor gives them.
    ''' </summary>
    Public Shared Function DeviceToV422(ByVal _Device As DataObjectV421.CDevice) As DataObjectV422.CDevice

        ' Init
        Dim _ret As New DataObjectV422.CDevice

        With _ret
            ' *************************
            ' CDevice
            ' *************************
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

        End With

        Return _ret

    End Function

    Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV422.Device.CDeviceData


        ' Init
        Dim _ret As New DataObjectV422.Device.CDeviceData

        ' *************************
        ' CDeviceData
        ' *************************
        With _ret
            ' An Address object is always created, even when the source has none, so every result
            ' has an address container; each collection inside is converted only when the source
            ' collection exists, and otherwise the new container's own default is kept.
            .Address = New DataObjectV422.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = DataConvertV422.UnityToUnity.V421toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .Address.GroupAbbrCollection = DataConvertV422.UnityToUnity.V421toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .Address.ProgramKeyCollection = DataConvertV422.UnityToUnity.V421toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication, by contrast, is set only when the source has one, and is otherwise
            ' left as the new CDeviceData holds it.
            If Not _DeviceData.Authentication Is Nothing Then
                .Authentication = New DataObjectV422.Device.CAuthentication
                With .Authentication
                    ' AuthSetting gets no Nothing check, so the source must carry one; passing
                    ' Nothing as dest makes the converter create a fresh V422 setting.
                    .AuthSetting = DataConvertV422.UnityToUnity.V421toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = DataConvertV422.UnityToUnity.V421toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = DataConvertV422.UnityToUnity.V421toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If
        End With

        Return _ret
    End Function

End Class
End Namespace
