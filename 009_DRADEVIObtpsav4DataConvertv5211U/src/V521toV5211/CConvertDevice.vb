' Converts a V521 device record and its device data into V5211 objects. DeviceToV5211 copies the
' identifying fields of the device. DataDataToV5211 builds new address and authentication sections
' by passing each source collection that is not Nothing to its own converter: CAbbr, CGroupAbbr
' and CProgramKey for addresses, and CAuthSetting, CUser and CTrack under UserAuth. The app option
' and the monochrome flag are passed down to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V521toV5211.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V521toV5211
    Public Class CConvertDevice
        Public Shared Function DeviceToV5211(_Device As DataObjectV521.CDevice) As DataObjectV5211.CDevice
            Dim clone As New DataObjectV5211.CDevice
            clone.FWVersion = _Device.FWVersion
            clone.HostAddress = _Device.HostAddress
            clone.MacAddress = _Device.MacAddress
            clone.ModelName = _Device.ModelName
            clone.SysName = _Device.SysName
            clone.SysObjectId = _Device.SysObjectId


            Return clone
        End Function

        Public Shared Function DataDataToV5211(_DeviceData As DataObjectV521.Device.CDeviceData, _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.CDeviceData
            Dim clone As New DataObjectV5211.Device.CDeviceData
            ' Address is created even when the source has no address, so the result always has an
            ' address section. Any collection whose source is Nothing is left unassigned.
            clone.Address = New DataObjectV5211.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    clone.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    clone.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    clone.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Unlike Address, Authentication stays Nothing unless the source has one.
            If Not _DeviceData.Authentication Is Nothing Then
                clone.Authentication = New DataObjectV5211.Device.CAuthentication

                Dim IsSoNeedTrack As Boolean
                ' The bulk-conversion choice decides how CAuthSetting.ConvertItem maps a
                ' "UserSelect" track type: True gives "OnWithUserAuthentication" and False gives
                ' "None".
                IsSoNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem create a fresh setting. ConvertItem
                ' reads the members of AuthSetting directly, so the source authentication must
                ' carry one.
                clone.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsSoNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    clone.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then

                    clone.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return clone
        End Function
    End Class
End Namespace
