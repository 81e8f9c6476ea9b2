' Builds V66 device objects from V611 ones. DevicetoV66 copies the device identity fields into a
' new object. DataDatatoV66 assembles the device data by delegating the address and authentication
' parts to the converters in the Address and UserAuth namespaces. It passes along the application
' options and the monochrome flag those converters take.
Option Strict On
Option Explicit On

Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V611toV66

    Public Class CConvertDevice

        ''' <summary>
        ''' Convert V611 to V66 CDevice
        ''' </summary>
        ''' <param name="_Device">V611 CDevice</param>
        ''' <returns>V66 CDevice</returns>
        Public Overloads Shared Function DevicetoV66(ByVal _Device As V611.CDevice) As V66.CDevice
            ' The function name serves as the result variable, so the new object filled below is
            ' what the function returns.
            DevicetoV66 = New V66.CDevice

            DevicetoV66.FWVersion = _Device.FWVersion
            DevicetoV66.HostAddress = _Device.HostAddress
            DevicetoV66.MacAddress = _Device.MacAddress
            DevicetoV66.ModelName = _Device.ModelName
            DevicetoV66.SysName = _Device.SysName
            DevicetoV66.SysObjectId = _Device.SysObjectId

        End Function


        ''' <summary>
        ''' Convert V611 to V66 CDeviceData
        ''' </summary>
        ''' <param name="_DeviceData">V611 CDeviceData</param>
        ''' <returns>V66 CDeviceData</returns>
        Public Overloads Shared Function DataDatatoV66(ByVal _DeviceData As V611.Device.CDeviceData, _
                                                       ByVal _AppOption As CAppOption, _
                                                       ByVal IsMonochrome As Boolean) As V66.Device.CDeviceData

            DataDatatoV66 = New V66.Device.CDeviceData

            '---------------------------
            'CDeviceData.CAddress
            '---------------------------
            DataDatatoV66.Address = New V66.Device.CAddress

            ' The V66 address object is created even when the source has no address. Each
            ' sub-collection is converted only when its source collection is present; otherwise it
            ' keeps whatever a new CAddress gives it.
            If _DeviceData.Address IsNot Nothing Then

                'Abbr
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DataDatatoV66.Address.AbbrCollection = V611toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbr
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DataDatatoV66.Address.GroupAbbrCollection = V611toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Program Key
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DataDatatoV66.Address.ProgramKeyCollection = V611toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If



            '---------------------------
            'CDeviceData.CAuthentication
            '---------------------------
            If _DeviceData.Authentication IsNot Nothing Then


                ' Authentication is created only when the source has one; otherwise it keeps
                ' whatever a new V66 CDeviceData holds.
                DataDatatoV66.Authentication = New V66.Device.CAuthentication


                'CDeviceData.CAuthentication.AuthSetting
                Dim bIsDefaultNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new setting. The
                ' BulkFunctionConvertUserSelect option decides what a V611 "UserSelect" track type
                ' becomes: "OnWithUserAuthentication" when True, "None" when False.
                DataDatatoV66.Authentication.AuthSetting = V611toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsDefaultNeedTrack)


                'CDeviceData.CAuthentication.UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DataDatatoV66.Authentication.UserCollection = V611toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'CDeviceData.CAuthentication.TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Only the track conversion receives IsMonochrome, in addition to the
                    ' application options.
                    DataDatatoV66.Authentication.TrackCollection = V611toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

        End Function

    End Class


End Namespace
