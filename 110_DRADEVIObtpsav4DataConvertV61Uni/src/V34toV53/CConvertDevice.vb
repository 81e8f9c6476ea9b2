' Converts device records from the V34 data model to the V53 one. DevicetoV53 copies a device's
' identity fields into a new V53 device. DataDatatoV53 builds new device data and hands the
' address-book and authentication parts to per-section converters: abbreviations, the
' authentication setting, users and tracks.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V34toV53.DeviceManagement

Namespace V34toV53

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six fields one by one into a new object; _Device must not be Nothing, since its
        ''' members are read without a check.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice
            Dim toDevice As New DataObjectV53.CDevice
            toDevice.FWVersion = _Device.FWVersion
            toDevice.HostAddress = _Device.HostAddress
            toDevice.MacAddress = _Device.MacAddress
            toDevice.ModelName = _Device.ModelName
            toDevice.SysName = _Device.SysName
            toDevice.SysObjectId = _Device.SysObjectId
            Return toDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, _
                                                     ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
            Dim NewData As New DataObjectV53.Device.CDeviceData
            ' Address is always created, so the result has an address section even when the source
            ' has none; abbreviations are copied only when both the address and its collection
            ' exist.
            NewData.Address = New DataObjectV53.Device.CAddress
            If Not (source.Address Is Nothing OrElse source.Address.AbbrCollection Is Nothing) Then
                NewData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not (source.Authentication Is Nothing) Then
                ' Authentication stays Nothing in the result when the source has none; when
                ' present, the auth setting always goes into a new object because ConvertItem
                ' receives Nothing as its destination.
                NewData.Authentication = New DataObjectV53.Device.CAuthentication
                '-- <AuthSetting>
                NewData.Authentication.AuthSetting = DataConvertV61.UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                'JobLogは更新しない処理にする。
                '-- <UserList>
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    ' Only the user conversion receives the application options; each list stays
                    ' Nothing when the source list is missing.
                    NewData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                '-- <TrackList>
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    NewData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return NewData
        End Function

    End Class

End Namespace
