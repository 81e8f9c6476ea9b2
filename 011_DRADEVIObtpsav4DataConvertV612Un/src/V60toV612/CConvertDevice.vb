' Builds per-device objects for the v612 model. DevicetoV612 makes a new device record carrying
' six identity fields. DataDatatoV612 builds new device data by passing the address and
' authentication parts to the converters under DataConvertV612.UnityToUnity.V60toV612, together
' with the application option and the monochrome flag that those converters take.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device

Namespace V60toV612

    ''' <summary>
    ''' Represents 1 device data convert to CVS
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Represent 1 device infomation
        ''' </summary>
        ''' <param name="_Device">Target device</param>
        ''' <returns>Return device data convert</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV612.CDevice) As DataObjectV612.CDevice
            ' Both the input and the output are v612 devices. The result is a new object with only
            ' these six fields copied, so its other members keep whatever the constructor gives
            ' them.
            Dim objDevice As New DataObjectV612.CDevice
            'Device Info Detail
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function
        ''' <summary>
        ''' Represents 1 device data 
        ''' </summary>
        ''' <param name="_DeviceData">Target device data object</param>
        ''' <param name="_AppOption">Target AppOption object</param>
        ''' <returns>Return device data object</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV60.Device.CDeviceData, ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            Dim objDeviceData As New DataObjectV612.Device.CDeviceData
            '1.Address Info
            'Address object
            objDeviceData.Address = New DataObjectV612.Device.CAddress
            ' An Address object is always created, even when the source has none, so the result
            ' always carries one. Each collection inside it is converted only when the source has
            ' it; otherwise it is left as the new CAddress holds it.
            If (_DeviceData.Address IsNot Nothing) Then
                'Address collection
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    objDeviceData.Address.AbbrCollection = DataConvertV612.UnityToUnity.V60toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'Group collection
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    objDeviceData.Address.GroupAbbrCollection = DataConvertV612.UnityToUnity.V60toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Program key collection
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    objDeviceData.Address.ProgramKeyCollection = DataConvertV612.UnityToUnity.V60toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '5.Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one. AuthSetting is not
                ' checked for Nothing, and ConvertItem reads its members directly, so a source
                ' Authentication needs a non-null AuthSetting. _AppOption must also not be Nothing
                ' here.
                objDeviceData.Authentication = New DataObjectV612.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem build a new setting.
                ' BulkFunctionConvertUserSelect becomes its IsNeedTrack argument, which decides
                ' whether a "UserSelect" track type turns into "OnWithUserAuthentication" or
                ' "None".
                objDeviceData.Authentication.AuthSetting = DataConvertV612.UnityToUnity.V60toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                                                                                                                     Nothing,
                                                                                                                                     _AppOption.BulkFunctionConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' IsMonochrome is passed through to both the user and track collection
                    ' converters. Either collection stays as the constructor left it when the
                    ' source lacks it.
                    objDeviceData.Authentication.UserCollection = DataConvertV612.UnityToUnity.V60toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = DataConvertV612.UnityToUnity.V60toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If
            Return objDeviceData
        End Function
    End Class

End Namespace
