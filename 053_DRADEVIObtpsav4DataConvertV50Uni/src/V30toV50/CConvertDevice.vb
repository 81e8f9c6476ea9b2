' Maps V3.0 device records onto V5.0 ones. DeviceToV50 copies the device identity fields into a
' new object. DataDataToV50 assembles device data by handing the address abbreviations and the
' authentication settings, users and tracks to the per-type V30toV50 converters, skipping any part
' the source lacks.
Namespace V30toV50

    Public Class CConvertDevice

#Region "CDevice"
        ''' <summary>
        ''' Always returns a new V5.0 device; only the six identity fields listed are carried over.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As v3.DataObjectV30.CDevice) As v4.DataObjectV50.CDevice
            Dim result As New v4.DataObjectV50.CDevice
            With result
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return result
        End Function
#End Region

        Public Shared Function DataDataToV50(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData

            Dim dest As New v4.DataObjectV50.Device.CDeviceData

            ' An Address object is created even when the source has none, so callers always find
            ' one; AbbrCollection stays unset unless the source supplies it.
            dest.Address = New v4.DataObjectV50.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    '20110128 MODIFY START JOBData_Vullnelability対応
                    dest.Address.AbbrCollection = v4.DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                    '20110128 MODIFY END JOBData_Vullnelability対応
                End If

            End If

            ' Authentication is built only when the source has it; otherwise dest keeps whatever
            ' CDeviceData sets on construction.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New v4.DataObjectV50.Device.CAuthentication
                dest.Authentication.AuthSetting = v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' Users and tracks are converted only when present, and only the user converter is
                ' given the application options.
                If Not source.Authentication.UserCollection Is Nothing Then
                    '20110128 MODIFY START JOBData_Vullnelability対応
                    dest.Authentication.UserCollection = v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    '20110128 MODIFY END JOBData_Vullnelability対応

                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
