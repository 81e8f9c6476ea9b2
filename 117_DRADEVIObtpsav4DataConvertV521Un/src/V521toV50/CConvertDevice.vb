' Builds V50 device objects from V521 ones. DeviceToV50 copies the device identity fields.
' DataDataToV50 assembles the V50 device data by handing the address-book parts and the
' authentication parts to the per-area converters, and passes the application options and the
' monochrome flag down to the user and track converters. Only parts present in the source are
' converted; missing ones keep whatever the new V50 objects hold.
#Region "imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin

#End Region
Namespace V521toV50
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six fields into a new V50 device: firmware version, host and MAC address, model
        ''' name, system name and object id. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As DataObjectV521.CDevice) As DataObjectV50.CDevice
            Dim objDevice As New DataObjectV50.CDevice
            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function

        ''' <summary>
        ''' This function will convert V521 DeviceData Into V50 Branch
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, _
                                             ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV50.Device.CDeviceData
            ' A new V50 object is always returned. Address is always created, even when the source
            ' has no address data, while Authentication is set only when the source has it.
            Dim objDeviceData As New DataObjectV50.Device.CDeviceData

            'Address
            With objDeviceData
                .Address = New DataObjectV50.Device.CAddress()
                If _DeviceData.Address IsNot Nothing Then

                    ' Each address collection is converted only when it is present. A missing V521
                    ' collection leaves the new CAddress's own value in place.
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
                'AuthData
                If _DeviceData.Authentication IsNot Nothing Then
                    .Authentication = New DataObjectV50.Device.CAuthentication
                    ' This option reaches CAuthSetting.ConvertItem as IsNeedTrack. True turns a
                    ' V521 "UserSelect" track type into "OnWithUserAuthentication", and False
                    ' turns it into "None". Passing Nothing as dest makes ConvertItem build a
                    ' fresh setting, and AuthSetting is read without a check.
                    Dim IsResetField As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsResetField)
                    'User 
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        ' IsMonochrome is passed only to the track conversion, while _AppOption
                        ' goes to both the user and the track conversions.
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                                          _AppOption, _
                                                                                          IsMonochrome)
                    End If

                End If


            End With

            Return objDeviceData
        End Function

    End Class

End Namespace
