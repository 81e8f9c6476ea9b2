' Converts device data from the V322 object model into newly built V53 objects and does not modify
' the source. DevicetoV53 copies the device identity fields one to one. DataDatatoV53 builds the
' device data tree and passes each sub-part to its V322toV53 converter. Abbreviations go to
' Address.CAbbr, the authentication setting goes to UserAuth.CAuthSetting, and users and tracks go
' to the UserAuth collection builders.
Namespace V322toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevceをCDeviceV4に変換する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice

            ' Copies each field directly; _Device must not be Nothing, and V53 properties not
            ' listed here are not set by this method.
            Dim newObj As DataObjectV53.CDevice

            newObj = New DataObjectV53.CDevice()

            newObj.FWVersion = _Device.FWVersion
            newObj.HostAddress = _Device.HostAddress
            newObj.MacAddress = _Device.MacAddress
            newObj.ModelName = _Device.ModelName
            newObj.SysName = _Device.SysName
            newObj.SysObjectId = _Device.SysObjectId
            Return newObj

        End Function

        ''' <summary>
        ''' CDeviceDataをCDeviceDataV4に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData _
                                          , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          , ByVal IsMonochrome As Boolean _
                                          ) As DataObjectV53.Device.CDeviceData

            'CDeviceData
            Dim newObj As New DataObjectV53.Device.CDeviceData

            'CDeviceData.Address
            newObj.Address = New DataObjectV53.Device.CAddress

            ' The V53 Address is created even when the source has none, so the result always has a
            ' non-Nothing Address; its abbreviation collection is filled only when the source has
            ' one.
            If Not source.Address Is Nothing Then

                If Not source.Address.AbbrCollection Is Nothing Then
                    newObj.Address.AbbrCollection = DataConvertV66.UnityToUnity.V322toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If

            ' Authentication is built only when the source has it. The setting is converted with
            ' Nothing as the destination, so a new V53 setting object is always created. The app
            ' option goes only to the user builder and the monochrome flag only to the track
            ' builder.
            If Not source.Authentication Is Nothing Then
                newObj.Authentication = New DataObjectV53.Device.CAuthentication()
                newObj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    newObj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    newObj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return newObj

        End Function

    End Class
End Namespace
