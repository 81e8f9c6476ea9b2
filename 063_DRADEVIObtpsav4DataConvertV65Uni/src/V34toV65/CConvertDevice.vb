' Converts V34 device objects into their V65 counterparts by building new V65 instances and
' copying values across. DevicetoV65 copies the device identity fields one by one. DataDatatoV65
' assembles the address and authentication parts by handing each sub-collection and the
' authentication setting to the V34toV65 converter classes. Only the user conversion receives the
' application option.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V34toV65

    Public Class CConvertDevice

        ''' <summary>
        ''' VerUping PO_Device→PO_Device
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV65(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice

            ' A new V65 object is returned on every call. A Nothing argument fails with
            ' NullReferenceException on the first property read.
            Dim _NewDevice As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice()

            _NewDevice.FWVersion = _Device.FWVersion
            _NewDevice.HostAddress = _Device.HostAddress
            _NewDevice.MacAddress = _Device.MacAddress
            _NewDevice.ModelName = _Device.ModelName
            _NewDevice.SysName = _Device.SysName
            _NewDevice.SysObjectId = _Device.SysObjectId

            Return _NewDevice

        End Function

        Public Shared Function DataDatatoV65(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData
            Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData()

            ' Dest.Address is created even when the source has no address, so callers always get a
            ' non-Nothing Address. Its AbbrCollection stays unset unless the source has one.
            Dest.Address = New DataObjectV65.Device.CAddress()
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    Dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V34toV65.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Dest.Authentication is assigned only when the source has authentication data. Each
            ' of its collections is converted only when the matching source collection exists.
            If Not source.Authentication Is Nothing Then
                Dest.Authentication = New DataObjectV65.Device.CAuthentication
                With Dest.Authentication
                    ' Passing Nothing as dest makes ConvertItem allocate a fresh V65 setting,
                    ' which becomes the value assigned here.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End With
            End If

            Return Dest
        End Function
    End Class

End Namespace
