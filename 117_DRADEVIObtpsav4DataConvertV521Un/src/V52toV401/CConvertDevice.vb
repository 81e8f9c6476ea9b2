' Builds new device objects from existing ones. DeviceToV521 copies only the identifying fields of
' a device. DataDataToV521 assembles the device data by delegating the address and authentication
' parts to their converters, with a null check before each optional collection. The application
' options supply the track choice used by the auth setting converter and are passed whole to the
' user converter.
Imports DRADEVIO.BulkFunctionConvert.BulkSettingConverter.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV401.UserAuth
Imports DRADEVIO.BulkFunctionConvert.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521


Namespace V52toV401

Public Class CConvertDevice
#Region "public static method"

    ''' <summary>
    ''' Returns a new CDevice in which only these six fields are copied; every other field keeps
    ''' whatever the new object starts with.
    ''' </summary>
    Public Shared Function DeviceToV521(ByVal _Device As DataObjectV521.CDevice) As DataObjectV521.CDevice

        Dim ReturnDevice As New DataObjectV521.CDevice
        ReturnDevice.FWVersion = _Device.FWVersion
        ReturnDevice.HostAddress = _Device.HostAddress
        ReturnDevice.MacAddress = _Device.MacAddress
        ReturnDevice.ModelName = _Device.ModelName
        ReturnDevice.SysName = _Device.SysName
        ReturnDevice.SysObjectId = _Device.SysObjectId

        Return ReturnDevice

    End Function

    ''' <summary>
    ''' Address is always created, even when the source has none. Authentication is created only
    ''' when the source has one; otherwise the result keeps the Authentication value a new
    ''' CDeviceData starts with.
    ''' </summary>
    Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.CDeviceData

        Dim ReturnData As New DataObjectV521.Device.CDeviceData

        '--Address--
        ReturnData.Address = New DataObjectV521.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ' Each address collection is converted only when it is non-null; a null one leaves
                ' the value the new CAddress starts with.
                ReturnData.Address.AbbrCollection = DataConvertV521.UnityToUnity.V52toV401.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                ReturnData.Address.GroupAbbrCollection = DataConvertV521.UnityToUnity.V52toV401.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                ReturnData.Address.ProgramKeyCollection = DataConvertV521.UnityToUnity.V52toV401.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '--Authentication--
        If _DeviceData.Authentication IsNot Nothing Then
            ReturnData.Authentication = New DataObjectV521.Device.CAuthentication

            'AuthSetting
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing makes CAuthSetting.ConvertItem create a new setting. IsNeedTrack
            ' decides whether a UserSelect track type becomes OnWithUserAuthentication or None.
            ' AuthSetting, unlike the collections, must be non-null here, and _AppOption must be
            ' non-null whenever Authentication is present.
            ReturnData.Authentication.AuthSetting = DataConvertV521.UnityToUnity.V52toV401.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ReturnData.Authentication.UserCollection = DataConvertV521.UnityToUnity.V52toV401.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ReturnData.Authentication.TrackCollection = DataConvertV521.UnityToUnity.V52toV401.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return ReturnData
    End Function

#End Region

End Class
End Namespace
