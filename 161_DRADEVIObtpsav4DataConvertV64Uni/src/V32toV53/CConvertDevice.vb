' Builds new V53 device objects from V32 ones and only reads the source objects. DevicetoV53
' copies six identity fields one to one. DataDatatoV53 always creates an Address on the result. It
' creates Authentication only when the source has one, and hands each part to its own converter:
' abbreviations go to CAbbr, the auth setting to CAuthSetting.ConvertItem with a Nothing
' destination, users to CUser (the only one given the app option), and tracks to CTrack. Any
' source collection that is Nothing is skipped and left as the new object's default.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' UnityV2.0⇒5.2
        ''' Device
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks> </remarks> 
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV32.CDevice) As DataObjectV53.CDevice
            ' A new V53 object is made on every call. _Device must not be Nothing, because its
            ' properties are read with no check.
            Dim _DeviceV53 As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' These are plain property copies with no conversion. Each value reaches the V53
            ' object exactly as the V32 object held it.
            _DeviceV53.FWVersion = _Device.FWVersion
            _DeviceV53.HostAddress = _Device.HostAddress
            _DeviceV53.MacAddress = _Device.MacAddress
            _DeviceV53.ModelName = _Device.ModelName
            _DeviceV53.SysName = _Device.SysName
            _DeviceV53.SysObjectId = _Device.SysObjectId

            Return _DeviceV53

        End Function

        ''' <summary>
        ''' UnityV2.0⇒5.2 
        ''' Deviceデータ
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks> </remarks> 
        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
            Dim _DeviceV53 As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            '// v5.1で追加されたもの
            _DeviceV53.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress
            ' The result always has an Address object, even when the source has none.
            ' AbbrCollection is filled only when both source.Address and its AbbrCollection exist;
            ' otherwise it keeps the new object's default.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                _DeviceV53.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V32toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '////Authentication////
            If Not source.Authentication Is Nothing Then
                ' When source.Authentication is Nothing this block is skipped, and the result's
                ' Authentication keeps whatever the V53 constructor gives it.
                _DeviceV53.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication

                ''AuthSetting
                _DeviceV53.Authentication.AuthSetting = DataConvertV64.UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ''User
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only for the user collection. Address, auth setting and
                    ' track conversion do not receive it.
                    _DeviceV53.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ''Track
                If Not source.Authentication.TrackCollection Is Nothing Then
                    _DeviceV53.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' Returns the new object. Members whose source parts were Nothing are left as
            ' constructed.
            Return _DeviceV53

        End Function
    End Class
End Namespace
