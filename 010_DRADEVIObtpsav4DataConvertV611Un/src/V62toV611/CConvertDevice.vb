' Converts a device record and its device data into the V611 object model. DevicetoV611 copies six
' identity properties from an object that is already of the V611 type into a fresh one.
' DataDatatoV611 walks the V62 device data and hands the address collections and the
' authentication setting, users and tracks to converter classes in the UnityToUnity.V62toV611
' namespaces. It converts only the parts that are present in the source.
Option Strict Off
Option Explicit On

Namespace V62toV611

    Public Class CConvertDevice

#Region "Convert DeviceData"

        ''' <summary>
        ''' Returns a new object rather than the argument; any property other than the six copied
        ''' keeps the value a new CDevice starts with.
        ''' </summary>
        Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            Dim objVersion As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            objVersion.FWVersion = _Device.FWVersion
            objVersion.HostAddress = _Device.HostAddress
            objVersion.MacAddress = _Device.MacAddress
            objVersion.ModelName = _Device.ModelName
            objVersion.SysName = _Device.SysName
            objVersion.SysObjectId = _Device.SysObjectId

            Return objVersion

        End Function

#End Region

#Region " Convert DeviceData "

#Region " Outer Methods "

        Public Shared Function DataDatatoV611(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData, _
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
            Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData()
            ' Address is always created, even when the source has none, so the result's Address is
            ' never Nothing. Each collection inside it is set only when the matching source
            ' collection exists.
            objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = DataConvertV611.UnityToUnity.V62toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = DataConvertV611.UnityToUnity.V62toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = DataConvertV611.UnityToUnity.V62toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is created only when the source has one; otherwise the result keeps
            ' whatever a new CDeviceData holds, and _AppOption is never read.
            If _DeviceData.Authentication IsNot Nothing Then
                objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication()

                ' This option becomes ConvertItem's IsNeedTrack argument, which decides whether a
                ' UserSelect track type becomes OnWithUserAuthentication or None.
                Dim bIsConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem build a new setting. AuthSetting
                ' itself is not null-checked, so the source authentication must supply one.
                objDeviceData.Authentication.AuthSetting = DataConvertV611.UnityToUnity.V62toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsConvertUserSelect)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    ' IsMonochrome is passed through unchanged to both the user and the track
                    ' collection conversions.
                    objDeviceData.Authentication.UserCollection = DataConvertV611.UnityToUnity.V62toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    objDeviceData.Authentication.TrackCollection = DataConvertV611.UnityToUnity.V62toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return objDeviceData
        End Function

#End Region

#End Region


    End Class
End Namespace
