' Builds V612 device objects from existing data, always into new instances so the inputs are left
' untouched. DevicetoV612 copies six identity fields of a device into a fresh V612 CDevice.
' DataDatatoV612 assembles new V612 device data from V62 data. It converts each address collection
' and the authentication block only when the matching source part is non-null, handing each part
' to its own converter. The app option's bulk-function flag and the IsMonochrome flag are passed
' down to the authentication converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V62toV612.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V62toV612.Address
Namespace V62toV612
    ''' <summary>
    ''' Convert Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert Device to V612
        ''' </summary>
        ''' <param name="_Device">Device Object</param>
        ''' <returns>Device V612 Object</returns>
        ''' <remarks>SDK-SPS V6.7.1</remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV612.CDevice) As DataObjectV612.CDevice
            ' A new object is filled, so later edits to the returned device do not reach the one
            ' passed in.
            Dim Result As DataObjectV612.CDevice = New DataObjectV612.CDevice
            With Result
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return Result
        End Function

        ''' <summary>
        ''' Convert Data from V62 object to V612
        ''' </summary>
        ''' <param name="_DeviceData">Device Data V62 Object</param>
        ''' <returns>Device Data V612 Object</returns>
        ''' <remarks>SDK-SPS V6.7.1</remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV62.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            Dim Result As DataObjectV612.Device.CDeviceData = New DataObjectV612.Device.CDeviceData
            ' Convert Address
            With Result
                ' Address is created even when the source has no address, so the result always
                ' carries an address object. Any collection the source lacks keeps whatever the
                ' new CAddress starts with.
                .Address = New DataObjectV612.Device.CAddress
                ' Address update
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
                ' Auth update
                If _DeviceData.Authentication IsNot Nothing Then
                    ' Authentication is only built when the source has it; otherwise
                    ' Result.Authentication keeps the CDeviceData default.
                    .Authentication = New DataObjectV612.Device.CAuthentication
                    ' _AppOption is read without a null check, so it must be supplied whenever the
                    ' source data has authentication.
                    Dim IsBulkFunction As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Passing Nothing as dest makes ConvertItem create a new CAuthSetting. The
                    ' bulk-function flag decides how a "UserSelect" track type is resolved.
                    ' ConvertItem reads the source's members at once, so AuthSetting must not be
                    ' Nothing here.
                    .Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsBulkFunction)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If
            End With
            Return Result
        End Function
    End Class
End Namespace
