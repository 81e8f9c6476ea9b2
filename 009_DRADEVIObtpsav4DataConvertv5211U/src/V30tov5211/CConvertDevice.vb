' Entry points that turn a v3 device and its data into v5211 objects. Devicetov5211 copies the
' device identity fields. DataDatatov5211 builds a new CDeviceData and hands each part to its own
' converter: abbreviations, authentication settings, users and tracks. Any part that is Nothing in
' the source is skipped.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V30tov5211

    Public Class CConvertDevice

        ''' <summary>
        ''' Devicetov5211()
        ''' 5.2.1.1Bしかデータがない
        ''' </summary>
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) _
         As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            ' Only the six identity fields below are copied; every other property of the new
            ' device keeps its constructor default.
            Dim newDevice As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

            newDevice.FWVersion = _Device.FWVersion
            newDevice.HostAddress = _Device.HostAddress
            newDevice.MacAddress = _Device.MacAddress
            newDevice.ModelName = _Device.ModelName
            newDevice.SysName = _Device.SysName
            newDevice.SysObjectId = _Device.SysObjectId
            Return newDevice
        End Function

        ''' <summary>
        ''' DataDatatov5211()
        '''     変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">オプション設定</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function DataDatatov5211(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, _
                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

            Dim destData As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData()

            ' Address is always created, even when the source has none, so callers get a
            ' non-Nothing Address whose AbbrCollection may still be unset.
            destData.Address _
                = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress()

            If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
                destData.Address.AbbrCollection _
                    = CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not source.Authentication Is Nothing Then

                ' Authentication is created only when the source has one; otherwise
                ' destData.Authentication is left as the constructor set it.
                destData.Authentication _
                    = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication()

                ' AuthSetting is converted whenever Authentication exists. Nothing is passed as
                ' dest so a new object is made, and IsMonochrome is forwarded only to this
                ' converter.
                destData.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                If Not source.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is passed only to the user conversion.
                    destData.Authentication.UserCollection _
                    = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    destData.Authentication.TrackCollection _
                    = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return destData

        End Function

    End Class
End Namespace
