' Converts a V421 device and its stored data into V30 objects. DeviceToV30 copies only the
' identifying fields. DataDataToV30 builds the address book and authentication parts by calling
' the Address and UserAuth converters. It skips any source section or collection that is Nothing.
' The two functions are independent and share no state.
Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V421toV30
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are carried over; every other member of the new V30
        ''' device keeps its constructor value. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As psa.v4.DataObjectV421.CDevice) As DataObjectV30.CDevice
            Dim objItem As New DataObjectV30.CDevice
            ' Create objDeivceV3
            With objItem
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objItem
        End Function

        '''<summary>
        '''This method was wrote to convert DeviceData from V4 to V3
        '''</summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As psa.v4.DataObjectV421.Device.CDeviceData) As DataObjectV30.Device.CDeviceData
            Dim objItem As New DataObjectV30.Device.CDeviceData
            Try
                ' Address
                objItem.Address = New DataObjectV30.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then

                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        objItem.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        objItem.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        objItem.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If

                End If

                If Not _DeviceData.Authentication Is Nothing Then
                    objItem.Authentication = New DataObjectV30.Device.CAuthentication
                    ' Passing Nothing as dest makes ConvertItem build a fresh setting. Unlike the
                    ' two collections below, AuthSetting is not checked for Nothing first.
                    objItem.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        objItem.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        objItem.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If

                ' The fully built object is returned from inside the Try; a failure in any
                ' delegated converter reaches the caller instead.
                Return objItem
            Catch ex As Exception
                ' Any exception ends the conversion and is passed on to the caller.
                Throw
            End Try
        End Function

    End Class
End Namespace
