' Converts V422 device identity and device data into V69 objects. DevicetoV69 copies six identity
' members. DataDatatoV69 assembles the address book and authentication sections by delegating to
' per-type converters, and skips each source sub-collection that is Nothing, so the matching V69
' member keeps its default. oAppOption reaches only the user-collection converter, and
' IsMonochrome reaches only the track converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V422toV69.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V422toV69.UserAuth.CAuthSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V422toV69.UserAuth.CUser
Namespace V422toV69

    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new object on every call. _Device must be non-Nothing.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            With Dest
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return Dest
        End Function

        '2015/10/03 Check IDが無効な場合の不具合を修正
        Public Shared Function DataDatatoV69(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
            With Dest
                ' Address is created on every call, so the result carries an empty address section
                ' even when the source has none. Authentication, by contrast, is created only when
                ' the source has one.
                .Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                If _DeviceData.Authentication IsNot Nothing Then
                    .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication
                    ' Passing Nothing as dest makes ConvertItem allocate a new V69 setting. The
                    ' source AuthSetting itself is not null-checked and must exist.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    ' The unqualified CreateCollection below is resolved through this file's type
                    ' imports, and it takes the application options along with the users.
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        '2015/10/03 Check IDが無効な場合の不具合を修正
                        .Authentication.UserCollection = CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If

                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        ' Track conversion is the only step that receives the monochrome flag.
                        .Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V422toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If
            End With

            Return Dest

        End Function
    End Class
End Namespace
