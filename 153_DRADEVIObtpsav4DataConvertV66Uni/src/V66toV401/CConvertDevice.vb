' Converts top-level device objects from the V66 data model to V401. DeviceToV401 copies a
' device's identifying fields. DataDataToV401 builds the device data by passing address-book
' collections to the Address converters and authentication to the UserAuth converters, skipping
' each source part that is Nothing. The application option decides how a user-selectable tracking
' mode is resolved during that conversion.
Namespace V66toV401
    ''' <summary>
    ''' Converter for Class 'CDevice' object from Version 6.6 to version 4.01
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert to DeviceModel of target version V401
        ''' </summary>
        ''' <param name="_Device">Source device.</param>
        ''' <returns>Converted device instance of V401</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV66.CDevice) As DataObjectV401.CDevice
            ' Only these six identity fields are carried over; every other member of the new V401
            ' device keeps its constructor value.
            Dim ResultDevice As New DataObjectV401.CDevice

            With ResultDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return ResultDevice
        End Function


        Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, _
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV401.Device.CDeviceData
            Dim DeviceData As New DataObjectV401.Device.CDeviceData

            ' An Address object is created even when the source has none, so the result always has
            ' a non-Nothing Address; any collection not converted keeps whatever the new CAddress
            ' sets it to.
            DeviceData.Address = New DataObjectV401.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one; otherwise it
            ' stays as the new CDeviceData left it.
            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DataObjectV401.Device.CAuthentication
                ' CAuthSetting.ConvertItem uses this flag to turn a "UserSelect" track type into
                ' "OnWithUserAuthentication" when True and "None" when False.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting is converted without a null check, so the source authentication must
                ' carry one; passing Nothing as dest makes ConvertItem create the V401 object.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The whole app option is handed to the user converter as well, unlike the
                    ' track converter below.
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If


            Return DeviceData

        End Function


    End Class
End Namespace
