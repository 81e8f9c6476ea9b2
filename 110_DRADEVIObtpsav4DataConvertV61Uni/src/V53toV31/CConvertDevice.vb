' Converts a V53 device and its device data into V31 counterparts. DeviceToV31 copies the device's
' identity fields. DataDataToV31 builds V31 device data, handing the address part to the CAbbr,
' CGroupAbbr and CProgramKey converters and the authentication part to CAuthSetting, CUser and
' CTrack. Each sub-collection is converted only when its source is non-null, and the application
' option decides how a user-selectable tracking mode is resolved.
Namespace V53toV31

    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six identity properties below are carried over; anything else on the V31 device
        ''' keeps the value its constructor gives.
        ''' </summary>
        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

            Dim NewObj As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

            With NewObj
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return NewObj
        End Function


        '''<summary>
        '''	Convert DataObjectV53-Object to DataObjectV31
        ''' 	 </summary>
        ''' <param name="_DeviceData">A DataObjectV53 - Object.</param>
        ''' <param name="_AppOption">AppOption - Object</param>
        ''' <returns>DataObjectV31 - Object</returns>
        ''' <remarks>Add new 2012.05.15      </remarks>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData

            Dim NewObj As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData

            'Convert Address object
            NewObj.Address = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAddress

            ' The V31 Address was created unconditionally just above, so the result always has
            ' one; each of its collections is replaced only when the matching source collection is
            ' non-null.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    NewObj.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    NewObj.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    NewObj.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53toV31.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Convert Authentication object
            If Not _DeviceData.Authentication Is Nothing Then

                ' This flag becomes IsNeedTrack in ConvertItem and decides what a "UserSelect"
                ' tracking type turns into: True gives "OnWithUserAuthentication", False gives
                ' "None".
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Authentication is only created inside this branch, so a source without
                ' authentication leaves the V31 Authentication as constructed, and _AppOption is
                ' not read in that case.
                NewObj.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAuthentication()
                ' Passing Nothing as the destination makes ConvertItem allocate a new V31 auth
                ' setting.
                NewObj.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53toV31.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    NewObj.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53toV31.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    NewObj.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V53toV31.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return NewObj

        End Function

    End Class

End Namespace
