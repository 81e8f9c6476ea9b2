' Converts V30 device objects into their V53 counterparts. DevicetoV53 copies the device's
' identity fields one by one. DataDatatoV53 rebuilds the device data and hands address
' abbreviations, authentication settings, users and tracks to per-area converters in the V30toV53
' namespaces. Nested parts missing in the source are skipped rather than created, except Address,
' which is always present on the result.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V30toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity properties and leaves every other V53 property at its constructor
        ''' value. The source is dereferenced without a check, so passing Nothing throws
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            Dim objDevice As New DataObjectV53.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim dest As New DataObjectV53.Device.CDeviceData
            ' Address is created even when the source has none, so callers can rely on a non-null
            ' Address. AbbrCollection is left unset when there is nothing to convert.
            dest.Address = New DataObjectV53.Device.CAddress
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not source.Authentication Is Nothing Then
                ' Authentication is only built when the source has one; otherwise this method
                ' never assigns dest.Authentication.
                dest.Authentication = New DataObjectV53.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem create a fresh V53 setting.
                ' IsMonochrome only affects how the public user's copy, print and print-send
                ' limits are derived there.
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                'ユーザー
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                'トラック
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
