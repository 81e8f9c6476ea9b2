' Builds V511s device objects from V66 ones. Devicetov511s copies the identity fields into a new
' device. DataDatatov511s builds new device data, passing each address book and authentication
' collection that is not Nothing to its converter class. Collections that are Nothing in the
' source stay unset in the result. The app option supplies the flag that resolves a user-select
' track type and is also handed to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV511s.Device

Namespace V66toV511s
    Public Class CConvertDevice

        ''' <summary>
        ''' TTemp model -> main model
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>main model</returns>
        ''' <remarks></remarks>
        Public Shared Function Devicetov511s(ByVal _Device As DataObjectV66.CDevice) As DataObjectV511s.CDevice

            ' Always returns a new object and only reads from the source.
            Dim dev As New DataObjectV511s.CDevice

            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId

            Return dev

        End Function

        ''' <summary>
        ''' TTemp model -> Temp model
        ''' </summary>
        ''' <param name="_DeviceData">Temp model</param>
        ''' <remarks></remarks>
        Public Shared Function DataDatatov511s(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.CDeviceData

            ' The result's Address is always created, so it exists even when the source Address is
            ' Nothing. Authentication is only created when the source has one.
            Dim dat As New DataObjectV511s.Device.CDeviceData
            '----Address----'
            dat.Address = New DataObjectV511s.Device.CAddress
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    dat.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66toV511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    dat.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V66toV511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    dat.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V66toV511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '----Authentication-----'
            If _DeviceData.Authentication IsNot Nothing Then
                dat.Authentication = New DataObjectV511s.Device.CAuthentication

                ' This flag becomes IsNeedTrack in CAuthSetting.ConvertItem. There a source track
                ' type of "UserSelect" becomes "OnWithUserAuthentication" when the flag is True
                ' and "None" when it is False.
                Dim bTmpUserSelctAuth As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as dest, so ConvertItem creates a fresh auth setting.
                ' AuthSetting is converted without the Nothing check that the collections get.
                dat.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V66toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bTmpUserSelctAuth)

                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then

                    ' The whole app option is passed on to the user conversion, unlike the track
                    ' conversion, which takes only the collection.
                    dat.Authentication.UserCollection = DataConvertV66.UnityToUnity.V66toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then

                    dat.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V66toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return dat
        End Function

    End Class

End Namespace
