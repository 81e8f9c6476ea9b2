' Converts a device and its device data from the v4.21 object model to the V71 model. DevicetoV71
' copies six identity fields into a new V71 device. DataDatatoV71 builds a new V71 device data
' object and fills its address book and authentication parts by delegating to per-type converters.
' Address and authentication are handled independently, and source parts that are Nothing are
' skipped.
Namespace V421toV71
    Public Class CConvertDevice

        Public Shared Function DevicetoV71(ByVal _Device As DataObjectV421.CDevice) As DataObjectV71.CDevice
            ' Only these six properties are carried over. Anything else on the V71 device keeps
            ' the value its constructor gives it.
            Return (New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice With { _
                .FWVersion = _Device.FWVersion, _
                .HostAddress = _Device.HostAddress, _
                .MacAddress = _Device.MacAddress, _
                .ModelName = _Device.ModelName, _
                .SysName = _Device.SysName, _
                .SysObjectId = _Device.SysObjectId})
        End Function


        ''' <summary>
        ''' Gets from version 4.2.1 to version 4.7.1
        ''' </summary>
        ''' <param name="_DeviceData">Device data of v4.2.1</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV71(ByVal _DeviceData As DataObjectV421.Device.CDeviceData _
                                           , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           , ByVal IsMonochrome As Boolean) _
                                                As DataObjectV71.Device.CDeviceData

            Dim _DeviceData471 As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
            ' 4.70 ReConstruct structure
            _DeviceData471.Address = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAddress

            ' The V71 Address object is created even when the source has no address data. In that
            ' case its collections are left as the new CAddress sets them, and each sub-collection
            ' is converted only when present.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData471.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V421toV71.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData471.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V421toV71.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData471.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V421toV71.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is built only when the source has it. AuthSetting is then converted
            ' unconditionally with a Nothing dest, so it is a new object, and a Nothing source
            ' AuthSetting would throw inside CAuthSetting.ConvertItem.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceData471.Authentication = New DataObjectV71.Device.CAuthentication

                With _DeviceData471.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' oAppOption is used only for the user conversion, and IsMonochrome only
                        ' for the track conversion below.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return _DeviceData471


        End Function


    End Class
End Namespace
