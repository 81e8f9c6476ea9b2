' Builds V72 device objects during a V67 to V72 data conversion. DevicetoV72 copies six identity
' fields into a fresh device object. DataDatatoV72 assembles new V72 device data, delegating
' address book entries, the auth setting, users and tracks to the per-area converters under
' V67toV72. Sections absent from the source are left at the defaults of the new object. The app
' option and monochrome flag are forwarded to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV72
    Public Class CConvertDevice

        ''' <summary>
        ''' Takes a V72 device, not a V67 one, and returns a new instance. Only FWVersion,
        ''' HostAddress, MacAddress, ModelName, SysName and SysObjectId are carried over; all other
        ''' members keep their constructor defaults.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice
            Dim Dev As DataObjectV72.CDevice
            Dev = New DataObjectV72.CDevice With { _
                .FWVersion = _Device.FWVersion, _
                .HostAddress = _Device.HostAddress, _
                .MacAddress = _Device.MacAddress, _
                .ModelName = _Device.ModelName, _
                .SysName = _Device.SysName, _
                .SysObjectId = _Device.SysObjectId _
            }

            Return Dev
        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
            ' Address is created up front, so the result has a non-null Address even when the
            ' source has none or all three collections are Nothing.
            Dim DevData As New DataObjectV72.Device.CDeviceData With { _
                    .Address = New DataObjectV72.Device.CAddress()}

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DevData.Address.AbbrCollection = V67toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DevData.Address.GroupAbbrCollection = V67toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DevData.Address.ProgramKeyCollection = V67toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' When the source has no Authentication, the result's Authentication is left
            ' untouched.
            If _DeviceData.Authentication IsNot Nothing Then
                DevData.Authentication = New DataObjectV72.Device.CAuthentication()
                ' This flag decides how a "UserSelect" track type is resolved. True becomes
                ' "OnWithUserAuthentication" and False becomes "None", as set in
                ' CAuthSetting.ConvertItem.
                Dim _isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                With _DeviceData.Authentication
                    ' Nothing is passed as the destination, so a fresh CAuthSetting is built.
                    ' Unlike the collections, AuthSetting is converted without a null check.
                    DevData.Authentication.AuthSetting = V67toV72.UserAuth.CAuthSetting.ConvertItem(.AuthSetting, Nothing, _isNeedTrack)


                    If .UserCollection IsNot Nothing Then
                        DevData.Authentication.UserCollection = V67toV72.UserAuth.CUser.CreateCollection(.UserCollection, _AppOption, IsMonochrome)
                    End If


                    If .TrackCollection IsNot Nothing Then
                        DevData.Authentication.TrackCollection = V67toV72.UserAuth.CTrack.CreateCollection(.TrackCollection, IsMonochrome)
                    End If

                End With
            End If

            Return DevData
        End Function

    End Class


End Namespace
