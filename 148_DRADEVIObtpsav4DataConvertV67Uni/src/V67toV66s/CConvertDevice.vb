' Turns a V67 device and its device data into V66s objects, handing each address and
' authentication collection to its own converter class. DevicetoV66s handles the device identity
' and DataDatatoV66s handles the settings; neither calls the other.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV66s.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV66s
    Public Class CConvertDevice

        ''' <summary>
        ''' Execute Convert Device V6.9 to V6.6s
        ''' </summary>
        ''' <param name="_Device">Object source device data in v6.9.</param>
        ''' <returns>Device data in v6.6s.</returns>
        Public Shared Function DevicetoV66s(ByVal _Device As DataObjectV67.CDevice) As DataObjectV66s.CDevice

            ' Only the six identity fields below are carried over, and everything else on the
            ' result keeps the values set by the V66s constructor.
            Dim objReturn As New DataObjectV66s.CDevice

            objReturn.FWVersion = _Device.FWVersion
            objReturn.HostAddress = _Device.HostAddress
            objReturn.MacAddress = _Device.MacAddress
            objReturn.ModelName = _Device.ModelName
            objReturn.SysName = _Device.SysName
            objReturn.SysObjectId = _Device.SysObjectId

            Return objReturn

        End Function

        ''' <summary>
        ''' Convert this device data from v6.9 to v6.6s.
        ''' </summary>
        ''' <param name="_DeviceData">Source device data in v6.9.</param>
        ''' <returns>Converted device data in v6.6s.</returns>
        Public Shared Function DataDatatoV66s(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66s.Device.CDeviceData

            Dim objReturn As New DataObjectV66s.Device.CDeviceData

            ' The Address section is always created, even when the source has none, so the result
            ' never has a Nothing Address. Its collections stay unset when the matching source
            ' collection is Nothing.
            objReturn.Address = New DataObjectV66s.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                'abbrCollection
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Abbreviation entries go through CreateCollection, which drops entries with
                    ' excluded send modes, rather than through the unfiltered Convert.
                    objReturn.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'groupabbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objReturn.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'program key
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objReturn.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Unlike Address, Authentication stays Nothing when the source has none.
            If _DeviceData.Authentication IsNot Nothing Then
                objReturn.Authentication = New DataObjectV66s.Device.CAuthentication()
                ' _AppOption must not be Nothing once authentication data is present, because its
                ' BulkFunctionConvertUserSelect value is read here and passed to
                ' CAuthSetting.ConvertItem.
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                objReturn.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objReturn.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only by the track conversion.
                    objReturn.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return objReturn

        End Function

    End Class
End Namespace
