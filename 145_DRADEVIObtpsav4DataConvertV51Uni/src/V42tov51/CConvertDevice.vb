' Builds v5.1 device objects from v4.2 ones. DeviceTov51 copies the device identity fields, and
' DataDataTov51 assembles device data by delegating the address, authentication, user and track
' parts to the matching converters in the address and user-auth namespaces. Each collection is
' converted only when its source is present, so an absent source leaves the v5.1 member at
' whatever the new object starts with.
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.UserAuth

Namespace V42tov51
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new object on each call. The six identity fields are assigned directly, and
        ''' nothing else from the v4.2 device is carried over.
        ''' </summary>
        Shared Function DeviceTov51(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            Dim retObj As New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
            With retObj
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return retObj
        End Function

        Shared Function DataDataTov51(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData,
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData
            Dim retObj As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData
            ' Address always gets a new container, even when the source has none. Its collections
            ' are filled only from non-Nothing source collections.
            retObj.Address = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    retObj.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.Address.CAbbr.CreateCollection(
                         _DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retObj.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.Address.CGroupAbbr.Convert(
                        _DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retObj.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.Address.CProgramKey.Convert(
                         _DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise retObj keeps the
            ' Authentication its constructor sets up.
            If _DeviceData.Authentication IsNot Nothing Then
                retObj.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.CAuthentication

                ' Nothing is passed as dest, so CAuthSetting.ConvertItem makes a new setting
                ' rather than filling an existing one.
                retObj.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user conversion receives oAppOption; the other converters here take
                    ' the source alone.
                    retObj.Authentication.UserCollection = _
                        DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    retObj.Authentication.TrackCollection = _
                         DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return retObj
        End Function
    End Class
End Namespace
