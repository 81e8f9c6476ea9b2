' Converts V40 device objects into new V64 device objects. DevicetoV64 copies the device identity
' fields one to one. DataDatatoV64 builds the device data: it always creates an Address, and it
' hands abbreviations, the auth setting, users and tracks to the Address and UserAuth converters.
' Only user conversion receives the app option. Each call returns a freshly built object and keeps
' no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V40toV64.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V40toV64.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV64
    Public Class CConvertDevice

#Region "本体情報"
            ''' <summary>
            ''' Copies only these six fields, so any other V64 device property keeps its constructor
            ''' default.
            ''' </summary>
            Public Shared Function DevicetoV64(ByVal _Device As v4.DataObjectV40.CDevice) As v4.DataObjectV64.CDevice
                Dim objReturn As New v4.DataObjectV64.CDevice

                objReturn.FWVersion = _Device.FWVersion
                objReturn.HostAddress = _Device.HostAddress
                objReturn.MacAddress = _Device.MacAddress
                objReturn.ModelName = _Device.ModelName
                objReturn.SysName = _Device.SysName
                objReturn.SysObjectId = _Device.SysObjectId

                Return objReturn
            End Function

            Public Shared Function DataDatatoV64(source As v4.DataObjectV40.Device.CDeviceData, _
                                                 ByVal oAppOption As CAppOption) As v4.DataObjectV64.Device.CDeviceData

                Dim dest As New v4.DataObjectV64.Device.CDeviceData

                ' Address is created even when the source has none, so callers never see a Nothing
                ' Address here, though AbbrCollection may stay unset.
                dest.Address = New v4.DataObjectV64.Device.CAddress
                If (source.Address Is Nothing = False) AndAlso _
                   (source.Address.AbbrCollection Is Nothing = False) Then
                    dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                ' Authentication stays Nothing in the result when the source has none.
                If (source.Authentication Is Nothing = False) Then
                    dest.Authentication = New v4.DataObjectV64.Device.CAuthentication
                    With dest.Authentication
                        ' Passing Nothing makes ConvertItem create the V64 setting. ConvertItem
                        ' reads AuthSetting's sub-objects directly, so AuthSetting must not be
                        ' Nothing.
                        .AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                        If (source.Authentication.UserCollection Is Nothing = False) Then
                            .UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                        End If
                        If (source.Authentication.TrackCollection Is Nothing = False) Then
                            .TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                        End If
                    End With
                End If

                Return dest

            End Function

#End Region

    End Class
End Namespace
