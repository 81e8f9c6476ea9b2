' Converts a device and its stored data into V612 objects. DevicetoV612 copies a device's identity
' fields into a fresh object. DataDatatoV612 builds new V612 device data from V65 data, handing
' address books to the Address converters and authentication to the UserAuth converters.
' Application options and the monochrome flag are passed through to the user and track
' conversions, and any source section that is Nothing is skipped rather than converted.
Imports System
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V65toV612
    Public Class CConvertDevice

        ''' <summary>
        ''' Update Device
        ''' </summary>
        ''' <param name="_Device">Local Device</param>
        ''' <returns>New Device</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As V612.CDevice) As V612.CDevice
            ' Builds a new object instead of returning the input, so only the six fields copied
            ' below carry over; every other property keeps whatever the V612.CDevice constructor
            ' gives it.
            Dim lt_Device As New V612.CDevice

            lt_Device.FWVersion = _Device.FWVersion
            lt_Device.HostAddress = _Device.HostAddress
            lt_Device.MacAddress = _Device.MacAddress
            lt_Device.ModelName = _Device.ModelName
            lt_Device.SysName = _Device.SysName
            lt_Device.SysObjectId = _Device.SysObjectId

            Return lt_Device
        End Function

        ''' <summary>
        ''' Convert Device Data
        ''' </summary>
        ''' <param name="_DeviceData">Device Data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As V65.Device.CDeviceData, _
                                         ByVal _AppOption As CAppOption, _
                                         ByVal IsMonochrome As Boolean) As V612.Device.CDeviceData

            ' The Address container is always created, so the result has one even when the V65
            ' data has no address. The one-touch, group and program collections are each replaced
            ' only when their source collection exists.
            Dim lt_DeviceData As New V612.Device.CDeviceData

            'create new address object
            lt_DeviceData.Address = New V612.Device.CAddress

            ' Address
            If Not _DeviceData.Address Is Nothing Then

                ' One-touch
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    lt_DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' Group
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    lt_DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' Program
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    lt_DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' UserAuth
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has it.
                ' BulkFunctionConvertUserSelect becomes the IsNeedTrack argument of
                ' CAuthSetting.ConvertItem. There, a source TrackType of "UserSelect" becomes
                ' "OnWithUserAuthentication" when the flag is True and "None" when it is False.
                ' Passing Nothing as dest makes ConvertItem allocate a new auth setting.
                lt_DeviceData.Authentication = New V612.Device.CAuthentication

                'Is Needed RAM Information
                Dim IsNeedRAMInfo As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '----------------------------------------
                '[Bug]22232 2012/01/26 -----BGN-----
                '----------------------------------------
                ' Auth setting
                lt_DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                             Nothing, _
                                                                                             IsNeedRAMInfo)
                '----------------------------------------
                '[Bug]22232 2012/01/26 -----END-----
                '----------------------------------------

                ' Authenticate User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' User conversion receives both the application options and IsMonochrome,
                    ' while the track conversion below receives only IsMonochrome.
                    lt_DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                ' Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    lt_DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If


            Return lt_DeviceData
        End Function

    End Class

End Namespace
