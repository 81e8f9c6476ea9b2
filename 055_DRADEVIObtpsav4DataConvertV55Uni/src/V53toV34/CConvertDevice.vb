' Converts a V53 device record and its device data into V34 objects. DeviceToV34 copies the
' identifying fields of the device. DataDataToV34 builds a fresh V34 device data object and
' converts each section the source actually has through the Address and UserAuth converters. It
' passes the application options to the user converter and the bulk-function track choice to the
' auth setting converter.
Namespace V53toV34
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields shown; any other V34 members stay as the constructor
        ''' leaves them.
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice


            With objDevice

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return objDevice

        End Function

        Public Shared Function DataDataToV34(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            'Address
            objDeviceData.Address = New DataObjectV34.Device.CAddress


            ' The result's Address always exists, even when the source has none; each collection
            ' is converted only when its source is non-null, otherwise it keeps the constructor's
            ' value.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise the result keeps
            ' whatever the V34 constructor sets.
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New DataObjectV34.Device.CAuthentication
                ' Passing Nothing makes ConvertItem create the auth setting;
                ' BulkFunctionConvertUserSelect decides what a "UserSelect" track type becomes.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return objDeviceData

        End Function

    End Class
End Namespace
