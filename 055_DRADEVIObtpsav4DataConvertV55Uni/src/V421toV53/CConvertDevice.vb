' Builds V53 device objects from V421 ones. DevicetoV53 copies the device identity fields.
' DataDatatoV53 rebuilds the address book and the authentication data by handing each
' sub-collection to its own converter in the Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V421toV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V421toV53.Common

Namespace V421toV53
    Public Class CConvertDevice
#Region " Convert Device"
        ''' <summary>
        ''' Only the six identity fields are copied into a newly constructed object; every other
        ''' member keeps the defaults of the V53 constructor.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            Dim objDev As New bt.psa.v4.DataObjectV53.CDevice()

            objDev.FWVersion = _Device.FWVersion
            objDev.HostAddress = _Device.HostAddress
            objDev.MacAddress = _Device.MacAddress
            objDev.ModelName = _Device.ModelName
            objDev.SysName = _Device.SysName
            objDev.SysObjectId = _Device.SysObjectId
            Return objDev

        End Function
#End Region
#Region " Convert DeviceData"
        ''' <summary>
        ''' oAppOption is passed only to the user conversion and IsMonochrome only to the track
        ''' conversion; neither one affects the address part.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim objDevData As New bt.psa.v4.DataObjectV53.Device.CDeviceData

            ' An Address object is always created, even when the source has none, whereas
            ' Authentication is created only when the source has one. Each source collection that
            ' is Nothing leaves the matching target member at its constructor value.
            objDevData.Address = New DataObjectV53.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDevData.Address.AbbrCollection = DataConvertV55.UnityToUnity.V421toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDevData.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V421toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDevData.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V421toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                objDevData.Authentication = New DataObjectV53.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem allocate a new V53 setting.
                ' AuthSetting itself is not null-checked here, so it must be present whenever
                ' Authentication is.
                objDevData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objDevData.Authentication.UserCollection = DataConvertV55.UnityToUnity.V421toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDevData.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V421toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return objDevData
        End Function
#End Region
    End Class
End Namespace
