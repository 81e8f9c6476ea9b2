' Builds V60 device objects from V51 ones. DevicetoV60 copies the identity fields of a device into
' a new object. DataDatatoV60 assembles the device data by handing each address and authentication
' part to the converter class of the matching area, skipping any source part that is Nothing. The
' application options go only to the user converter, and the monochrome flag goes to the user and
' track converters.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V51toV60
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies firmware version, host and MAC address, model, system name and object id; any
        ''' other V60 field is left as the constructor sets it.
        ''' </summary>
        Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            Dim CNVDVC As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            CNVDVC.FWVersion = _Device.FWVersion
            CNVDVC.HostAddress = _Device.HostAddress
            CNVDVC.MacAddress = _Device.MacAddress
            CNVDVC.ModelName = _Device.ModelName
            CNVDVC.SysName = _Device.SysName
            CNVDVC.SysObjectId = _Device.SysObjectId
            DevicetoV60 = CNVDVC
        End Function

        ''' <summary>
        ''' The result always gets a new Address object even when the source has none, while
        ''' Authentication is set only when the source has one.
        ''' </summary>
        Public Shared Function DataDatatoV60(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData

            Dim CNVDVDD As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData

            'Address
            CNVDVDD.Address = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAddress
            ' Without a source Address the empty V60 Address stays in place; each of its three
            ' collections is converted only when the source collection is present.
            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then

                    CNVDVDD.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)


                End If
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    ' UseCase3
                    'Convert Group
                    CNVDVDD.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                End If
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then

                    CNVDVDD.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

                End If
            End If

            'Authentication

            If Not (_DeviceData.Authentication Is Nothing) Then
                ' AuthSetting is converted without a Nothing check and with Nothing as dest, so a
                ' new V60 settings object is always created for it.
                CNVDVDD.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAuthentication
                'AuthSetting
                CNVDVDD.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                'UserCollection
                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then

                    ' The user converter receives both the app options and the monochrome flag,
                    ' while the track converter below receives only the flag.
                    CNVDVDD.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)

                End If
                'TrackCollection
                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then

                    CNVDVDD.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

                End If
            End If


            Return CNVDVDD
        End Function

    End Class
End Namespace
