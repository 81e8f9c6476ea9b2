' Converts V74 device identity and device data into new V41 objects. DeviceToV41 copies the
' identifying fields of a device. DataDataToV41 always creates an Address container, then fills
' each address collection and the authentication section only when the matching source part
' exists. The per-collection work is delegated to the Address and UserAuth converter classes. The
' app option supplies the flag that decides how a user-selected track type is converted, and it is
' also passed whole to user conversion.
Option Strict Off
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V74toV41
    Public Class CConvertDevice
        'For Configuration.Device
        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV74.CDevice) As DataObjectV41.CDevice
            ' A new V41 object is built on each call, and the source is only read.
            Dim objRtn As New DataObjectV41.CDevice
            With objRtn
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress

                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objRtn
        End Function
        'For Configuration.DeviceData
        Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV41.Device.CDeviceData
            Dim objRtn As New DataObjectV41.Device.CDeviceData


            '------------------
            '-----Address------
            '------------------
            objRtn.Address = New DataObjectV41.Device.CAddress
            ' Address was created unconditionally above, so a missing source Address gives an
            ' empty container rather than Nothing. Each collection is converted only if it is
            ' present in the source.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objRtn.Address.AbbrCollection = DataConvertV74.UnityToUnity.V74toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objRtn.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V74toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objRtn.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V74toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '------------------
            '---Authentication-
            '------------------
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication stays Nothing in the result when the source has
                ' none. Passing Nothing as dest makes CAuthSetting.ConvertItem create a new
                ' setting. BulkFunctionConvertUserSelect becomes its IsNeedTrack argument, which
                ' chooses what a "UserSelect" track type turns into. AuthSetting itself is not
                ' checked for Nothing here.
                objRtn.Authentication = New DataObjectV41.Device.CAuthentication
                objRtn.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V74toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                                                                            Nothing, _AppOption.BulkFunctionConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The whole app option is passed along, not just the flag used for
                    ' AuthSetting.
                    objRtn.Authentication.UserCollection = DataConvertV74.UnityToUnity.V74toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objRtn.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V74toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return objRtn
        End Function
    End Class
End Namespace
