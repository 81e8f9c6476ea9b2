' Builds V42 device objects from V72 ones. DeviceToV42 copies the identity fields of a device, and
' DataDataToV42 assembles the address book and authentication parts by handing each collection to
' the Address and UserAuth converters. Each collection is converted only when its V72 counterpart
' is present, so an absent part keeps whatever the new V42 object starts with. The application
' options decide how a user-select track type is mapped, and they are also passed on to the user
' converter.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV42.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV42.UserAuth

Namespace V72toV42
    Public Class CConvertDevice
#Region "Property"
#End Region

#Region "Public Function"
#Region "Device"
        ''' <summary>
        ''' Returns a new object that carries only the six identity fields shown; no other device
        ''' data is transferred.
        ''' </summary>
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice()
            With dest
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            DeviceToV42 = dest
        End Function
#End Region

#Region "Convert DeviceData"
        Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData()

            ' address
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAddress()
            ' dest.Address is created before this test, so the result has an Address even when the
            ' source has none; only the three collections depend on the source.
            If Not _DeviceData.Address Is Nothing Then
                ' abbr collection
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' group abbr collection
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' program key collection
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' authentication
            If Not _DeviceData.Authentication Is Nothing Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAuthentication()
                ' The bulk-conversion user choice decides, inside CAuthSetting.ConvertItem,
                ' whether a "UserSelect" track type becomes "OnWithUserAuthentication" or "None".
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest so that ConvertItem creates a fresh V42 auth setting
                ' rather than filling an existing one.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

                ' user collection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Unlike the other collection converters, the user converter also receives the
                    ' full application options.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                ' auth track collection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            DataDataToV42 = dest
            Exit Function

        End Function
#End Region


#End Region
    End Class

End Namespace
