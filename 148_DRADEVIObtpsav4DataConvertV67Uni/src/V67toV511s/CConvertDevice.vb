' Builds V511s device objects from V67 ones in two separate calls: one copies the six identity
' fields, the other rebuilds the address and authentication data. DataDatatov511s hands every
' collection to the Address and UserAuth converters in this project. It reads one app-option flag
' for the track-type mapping and passes the option itself on to the user converter.
Namespace V67toV511s
''' <summary>
''' Converts device identity and device data from the V67 model to the V511s model.
''' </summary>
Public Class CConvertDevice
    ''' <summary>
    ''' Only these six fields are copied; everything else on the new device keeps the value its
    ''' constructor gives it.
    ''' </summary>
    Public Shared Function Devicetov511s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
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


    Public Shared Function DataDatatov511s(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData


        Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData
        ' An Address object is created even when the source has none, so the result always has
        ' one. Each of its three collections is converted only when present and otherwise left as
        ' the constructor set it.
        objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAddress
        If (_DeviceData.Address IsNot Nothing) Then

            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                objDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                objDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                objDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If



        ' Authentication is created only when the source has one. In that case _AppOption must be
        ' non-null, and AuthSetting is converted with a Nothing target so ConvertItem builds a new
        ' object. BulkFunctionConvertUserSelect decides whether UserSelect tracking becomes
        ' OnWithUserAuthentication or None.
        If (_DeviceData.Authentication IsNot Nothing) Then
            objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAuthentication
            Dim blnIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            objDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnIsNeedTrack)

            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                objDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                objDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return objDeviceData

    End Function

End Class
End Namespace
