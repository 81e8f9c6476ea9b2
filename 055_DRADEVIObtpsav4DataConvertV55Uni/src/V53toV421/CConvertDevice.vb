' Converts a V53 device and its stored data to V421 form. DeviceToV421 copies the device's
' identity fields. DataDataToV421 builds a new data object and fills its address and
' authentication sections, handing each collection to a converter class under the Address and
' UserAuth namespaces. The application options supply the flag that decides how a user-selectable
' track mode is mapped, and the whole options object is also passed to the user collection
' converter.
Option Strict On
Option Explicit On

Namespace V53toV421

    Public Class CConvertDevice

        ''' <summary>
        ''' Convert CDevice from Ver5.3 to Ver4.2.1
        ''' </summary>
        ''' <param name="_Device">Object convert from</param>
        ''' <returns>CDevice</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV421(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) _
            As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice

            ' Only these six identity values are copied; every other property of the new device
            ' keeps whatever its constructor gives it.
            Dim _DeviceV421 As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
            _DeviceV421 = New DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
            _DeviceV421.FWVersion = _Device.FWVersion
            _DeviceV421.HostAddress = _Device.HostAddress
            _DeviceV421.MacAddress = _Device.MacAddress
            _DeviceV421.ModelName = _Device.ModelName
            _DeviceV421.SysName = _Device.SysName
            _DeviceV421.SysObjectId = _Device.SysObjectId
            Return _DeviceV421
        End Function

        ''' <summary>
        ''' Convert CDeviceData from Ver5.3 to Ver4.2.1
        ''' </summary>
        ''' <param name="_DeviceData">Object convert from</param>
        ''' <returns>CDeviceData</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV421(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, _
                                                        ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData

            Dim _DeviceDataV421 As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData
            _DeviceDataV421 = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData

            ' Address
            _DeviceDataV421.Address = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.CAddress

            ' The V421 address object is created even when the source has none, so the result
            ' always carries an address section. Each collection inside it is converted only when
            ' the matching source collection exists.
            If Not _DeviceData.Address Is Nothing Then

                ' Convert AbbrCollection
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV421.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' Convert GroupAbbrCollection
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV421.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' Convert ProgramKeyCollection
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV421.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is built only when the source has it; otherwise the result's
                ' Authentication is left as the data object's constructor sets it.
                _DeviceDataV421.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.CAuthentication

                ' This option decides whether a "UserSelect" track type becomes
                ' "OnWithUserAuthentication" or "None" in the converted auth setting. Passing
                ' Nothing as the destination makes ConvertItem build a fresh auth setting.
                Dim IsConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting
                _DeviceDataV421.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsConvertUserSelect)

                ' User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user converter receives the full options object rather than only the
                    ' flag read above.
                    _DeviceDataV421.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                ' Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV421.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataV421
        End Function

    End Class

End Namespace
