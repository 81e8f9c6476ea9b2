' Converts a version 3.0 device record and its device data into their version 6.3 counterparts.
' Identity fields are copied directly, and the address book and authentication sections are handed
' to the per-section converters under UnityToUnity.V30toV63. DataDatatoV63 always returns a new
' object that has an Address section. The Authentication section is built only when the source has
' one: its settings come from CAuthSetting.ConvertItem, and the user and track lists are converted
' only when present.
Namespace V30toV63
    Public Class CConvertDevice
        ''' <summary>
        ''' Builds a fresh version 6.3 device and copies the six identity fields one to one, with no
        ''' value transformed.
        ''' </summary>
        Public Shared Function DevicetoV63(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As bt.psa.v4.DataObjectV63.CDevice
            Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV63.CDevice()
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function

        ''' <summary>
        ''' DeviceData‚ً•ŞŠ„
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        Public Shared Function DataDatatoV63(ByVal source As bt.psa.v3.DataObjectV30.Device.CDeviceData, _
                                                               ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                               ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV63.Device.CDeviceData

            ' The result is always a new object; sections the source lacks are simply not
            ' assigned.
            Dim dest As New bt.psa.v4.DataObjectV63.Device.CDeviceData

            With dest
                'AtX
                .Address = New bt.psa.v4.DataObjectV63.Device.CAddress
                ' An Address with no abbreviation collection is still created, only left empty, so
                ' dest.Address is never Nothing on return.
                If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = DataConvertV63.UnityToUnity.V30toV63.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                'DeviceManagement object isn't necessary now.

                '”Fؤÿƒ†[ƒU
                If source.Authentication IsNot Nothing Then
                    .Authentication = New bt.psa.v4.DataObjectV63.Device.CAuthentication
                    ' Nothing is passed as dest, so ConvertItem allocates a new CAuthSetting.
                    ' IsMonochrome is forwarded because it decides how the public user's print,
                    ' print-send and copy permissions are mapped.
                    .Authentication.AuthSetting = UnityToUnity.V30toV63.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                    'ŒŸŽ§§@ƒIƒti¨j64Item•ńc—p@StoredDataCollectionParn
                    If source.Authentication.UserCollection IsNot Nothing Then
                        .Authentication.UserCollection = DataConvertV63.UnityToUnity.V30toV63.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    '”Fؤÿ ÄFؤÿ“út
                    If source.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = DataConvertV63.UnityToUnity.V30toV63.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If

                End If
            End With
            Return dest
        End Function

    End Class


End Namespace
