' Converts device records from the V30 data objects into V53 ones, always building fresh
' destination objects. DevicetoV53 copies the device identity fields. DataDatatoV53 builds the
' address and authentication parts and hands each sub-part to the matching converter in
' V30toV53.Address or V30toV53.UserAuth.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V30toV53

    Public Class CConvertDevice

        Public Shared Function DevicetoV53(ByVal _Device As V30.CDevice) As DataObjectV53.CDevice
            Dim retObj As New DataObjectV53.CDevice

            retObj.FWVersion = _Device.FWVersion
            retObj.HostAddress = _Device.HostAddress
            retObj.MacAddress = _Device.MacAddress
            retObj.ModelName = _Device.ModelName
            retObj.SysName = _Device.SysName
            retObj.SysObjectId = _Device.SysObjectId

            Return retObj
        End Function


        Public Shared Function DataDatatoV53(ByVal source As V30.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V53.Device.CDeviceData
            Dim dest As New V53.Device.CDeviceData


            'Adress
            dest.Address = New V53.Device.CAddress
            ' dest.Address was created just above whatever the source holds, so a source with no
            ' address or no abbreviation collection still yields an empty CAddress, never Nothing.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '認証情報
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New V53.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate a new setting.
                ' IsMonochrome reaches only this converter, and oAppOption only the user
                ' converter.
                dest.Authentication.AuthSetting = V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function


    End Class
End Namespace
