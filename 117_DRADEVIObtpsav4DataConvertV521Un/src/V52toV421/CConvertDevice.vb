' Builds new V521 device objects from existing ones, so the result never shares its top-level
' objects with the input. DeviceToV521 copies the device's identifying fields. DataDataToV521
' assembles device data from the address book part and the user-authentication part, converting
' each collection through its own converter and only when the source has it. The app option passed
' in flows into the authentication converters and decides how a user-selected tracking mode is
' resolved.
Imports System.Xml.Serialization
Namespace V52toV421
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice to V521 CDevice
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV521.CDevice) As DataObjectV521.CDevice
            ' A new CDevice is created on each call, and only the six fields below are copied; no
            ' other member is set here.
            Dim NewDevice As DataObjectV521.CDevice = New DataObjectV521.CDevice
            With NewDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return NewDevice
        End Function

        ''' <summary>
        ''' CDeviceData to V521 CDeviceData
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.CDeviceData
            ' The result is always a new object. Parts absent from the source are left as the new
            ' object holds them.
            Dim NewDeviceData = New DataObjectV521.Device.CDeviceData
            With NewDeviceData


                '01.Addresss
                NewDeviceData.Address = New DataObjectV521.Device.CAddress
                If _DeviceData.Address Is Nothing = False Then

                    '2.1 Abbr
                    If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                        NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    ''2.2 groupAbbr    
                    If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                        NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    '2.3 ProgKey
                    If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                        NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
                '02 UserAuth.
                If _DeviceData.Authentication Is Nothing = False Then
                    ' Authentication is created only when the source has one; otherwise the
                    ' result's Authentication is left as constructed.
                    NewDeviceData.Authentication = New DataObjectV521.Device.CAuthentication
                    '2.1 AuthSetting
                    Dim needTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Passing Nothing as the target makes ConvertItem create a new CAuthSetting.
                    NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, needTrack)
                    '2.2 User
                    If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                        ' The app option is handed on to the user converter as well.
                        NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    '2.3 Track
                    If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                        NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If

            End With

            Return NewDeviceData
        End Function

    End Class
End Namespace
