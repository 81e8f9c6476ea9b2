' Converts the top-level v72 device records into v60 ones. DeviceToV60 copies the six identity
' fields of a device into a new object. DataDataToV60 builds a new device-data object and fills
' its address-book and authentication parts. It does this by handing each part that is not Nothing
' to the matching converter class, passing along the app options and the monochrome flag those
' converters take.
Namespace V72toV60
    Public Class CConvertDevice
        ''' <summary>
        ''' V72 to V60
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV60(ByVal _Device As DataObjectV72.CDevice) As DataObjectV60.CDevice
            Return New DataObjectV60.CDevice With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            }


        End Function

        ''' <summary>
        ''' V72 to V60
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV60(ByVal _DeviceData As DataObjectV72.Device.CDeviceData _
                , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                , ByVal IsMonochrome As Boolean _
                ) As DataObjectV60.Device.CDeviceData

            Dim data As New DataObjectV60.Device.CDeviceData

            ' The Address container is always created, even when the source has no address data.
            ' Its collections are assigned below only when the source has them.
            data.Address = New DataObjectV60.Device.CAddress

            ' Each collection is converted only when present in the source; a missing one leaves
            ' the target's property unassigned instead of raising an error.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it, so without source
            ' authentication this method never sets the result's Authentication.
            If Not _DeviceData.Authentication Is Nothing Then
                data.Authentication = New DataObjectV60.Device.CAuthentication
                ' AuthSetting is built from scratch because dest is Nothing.
                ' BulkFunctionConvertUserSelect becomes IsNeedTrack, which decides what a
                ' "UserSelect" track type turns into.
                data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Of the three converters, only the track converter receives IsMonochrome.
                    data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return data

        End Function

    End Class
End Namespace
