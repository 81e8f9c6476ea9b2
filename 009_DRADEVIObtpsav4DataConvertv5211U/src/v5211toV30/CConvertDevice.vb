Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV30
    ''' <summary>
    ''' The "Device" class as data conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' The method is as conversion for definition list program.
        ''' </summary>
        ''' <param name="_Device">the "CDevice" objet as conversion source.</param>
        ''' <returns>"CDevice" objet as conversion source.</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            ' Only the identifying fields are copied. Every other field of the new device keeps
            ' the default of a new V30 CDevice.
            Dim _ConvertedDevice As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            _ConvertedDevice.FWVersion = _Device.FWVersion
            _ConvertedDevice.HostAddress = _Device.HostAddress
            _ConvertedDevice.MacAddress = _Device.MacAddress
            _ConvertedDevice.ModelName = _Device.ModelName
            _ConvertedDevice.SysName = _Device.SysName
            _ConvertedDevice.SysObjectId = _Device.SysObjectId

            Return _ConvertedDevice
        End Function

        ''' <summary>
        ''' The method is as conversion for device data by unity data structure.
        ''' </summary>
        ''' <param name="_DeviceData">The "CDeviceData" objet as conversion source.</param>
        ''' <param name="_AppOption">The "CAppOption" objet.</param>
        ''' <returns>The "CDeviceData" objet as conversion result.</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            Dim _NewCDeviceData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' Any exception is passed on to the caller. For example, if Address is set but
            ' Authentication fails, no partly filled object is returned.
            Try
                ' ##### Set Address
                _NewCDeviceData.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress()

                If Not (_DeviceData.Address Is Nothing) Then
                    If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                        _NewCDeviceData.Address.AbbrCollection = v4.DataConvertv5211.UnityToUnity.v5211toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                        _NewCDeviceData.Address.GroupAbbrCollection = v4.DataConvertv5211.UnityToUnity.v5211toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                        _NewCDeviceData.Address.ProgramKeyCollection = v4.DataConvertv5211.UnityToUnity.v5211toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' ##### Set Authentication
                If Not (_DeviceData.Authentication Is Nothing) Then
                    ' Unlike Address, Authentication is created only when the source has one.
                    _NewCDeviceData.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication()

                    ' This option decides how a "UserSelect" track type is mapped inside
                    ' CAuthSetting.ConvertItem.
                    Dim _isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    '--> Create Authentication
                    _NewCDeviceData.Authentication.AuthSetting = v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _isNeedTrack)

                    '--> Create User Collection
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        _NewCDeviceData.Authentication.UserCollection = v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    '--> Create Track Collection
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        _NewCDeviceData.Authentication.TrackCollection = v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If

                Return _NewCDeviceData

            Catch ex As Exception
                Throw
            End Try

        End Function
    End Class

End Namespace
