' Builds the V34 device object and its device data from the V5211 ones. DeviceToV34 copies the
' identity fields of the device. DataDataToV34 builds the address book and authentication parts by
' handing each sub-collection to the converters in the Address and UserAuth namespaces. Parts
' missing from the source are skipped. The application option supplies the user's choice that
' decides how a "UserSelect" track type is mapped.
Namespace v5211toV34

    ' =============================================================================
    ' namespace    : DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV34
    ' class        : CConvertDevice
    ' 
    ' <retrun>
    ' Device系データ変換メソッド群
    ' </summary>
    ' </remarks>
    ' =============================================================================
    Public Class CConvertDevice

        ' ------------------------------------------------------------
        ' Device 本体クラス
        ' ------------------------------------------------------------
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) _
                               As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

            ' A new V34 object is built on each call, and the source device is only read.
            Dim _v34 As New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

            '情報設定
            _v34.FWVersion = _Device.FWVersion
            ' The identity fields are copied one to one, with no checks or conversion.
            _v34.HostAddress = _Device.HostAddress
            _v34.MacAddress = _Device.MacAddress
            _v34.ModelName = _Device.ModelName
            _v34.SysName = _Device.SysName
            _v34.SysObjectId = _Device.SysObjectId

            Return _v34
        End Function

        '------------------------------------------------------------
        ' DeviceData クラス
        '------------------------------------------------------------
        Public Shared Function DataDataToV34(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            ' The result is always a new CDeviceData. Sub-objects not set below keep whatever
            ' defaults its constructor gives them.
            Dim _v34 As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

            '---------------------------
            ' AddressBook データ設定
            '----------------------------
            _v34.Address = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress
            ' Address is always created on the result, even when the source has none, so callers
            ' get an empty address book rather than Nothing. Each of the three collections is
            ' converted only when the source has it.
            If _DeviceData.Address Is Nothing = False Then
                If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                    _v34.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                    _v34.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                    _v34.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '-------------------------------------
            ' Authentication データ処理
            '-------------------------------------------------
            If _DeviceData.Authentication Is Nothing = False Then
                ' Unlike Address, Authentication is created only when the source has one.
                _v34.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication
                ' This flag is passed to CAuthSetting.ConvertItem. True turns a "UserSelect" track
                ' type into "OnWithUserAuthentication", and False turns it into "None".
                ' AuthSetting is passed with a Nothing dest, so ConvertItem builds a new object,
                ' and it is not checked for Nothing here.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting
                _v34.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)

                ' User
                If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                    ' User conversion receives the whole application option, not just the track
                    ' flag.
                    _v34.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                ' Track
                If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                    ' The track collection is converted only when the source has one; otherwise
                    ' the V34 value is left as the constructor set it.
                    _v34.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If


            ' The caller receives the assembled V34 device data.
            Return _v34
        End Function

    End Class
End Namespace
