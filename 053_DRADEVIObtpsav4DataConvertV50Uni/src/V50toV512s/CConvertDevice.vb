' Converts V50 device objects into V512s ones. DeviceToV512s copies six identity fields of a
' device into a new object. DataDataToV512s builds new device data. It converts the address
' collections through CAbbr, CGroupAbbr and CProgramKey, and the authentication part through
' CAuthSetting, CUser and CTrack, calling each converter only when its source part is present. The
' app option's BulkFunctionConvertUserSelect flag decides how CAuthSetting.ConvertItem maps a
' "UserSelect" track type, and the whole option is handed to CUser.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.UserAuth

Namespace V50toV512s

    ''' <summary>
    ''' CDeviceのバージョン変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice 変換関数
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV512s(ByVal _Device As DataObjectV50.CDevice) As DataObjectV512s.CDevice

            Dim ret As DataObjectV512s.CDevice
            ret = New DataObjectV512s.CDevice()
            With ret
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 変換を実行
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV512s(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
                         ByVal _AppOption As CAppOption _
                         ) As DataObjectV512s.Device.CDeviceData

            Dim ret As New DataObjectV512s.Device.CDeviceData

            'パラメータ変換が不要なものについては新バージョンのクラスのnewできれいにする
            'パラメータ変換が必要なものについては、下記を参照してコンバート関数を呼ぶ

            ret.Address = New DataObjectV512s.Device.CAddress()
            ' ret.Address is created even when the source has no address, so the result always
            ' carries an Address. Each collection is converted only when the source one exists;
            ' otherwise the value the new CAddress holds is kept.
            If Not _DeviceData.Address Is Nothing Then
                With _DeviceData.Address

                    If Not .AbbrCollection Is Nothing Then
                        ret.Address.AbbrCollection = CAbbr.CreateCollection(.AbbrCollection)
                    End If

                    If Not .GroupAbbrCollection Is Nothing Then
                        ret.Address.GroupAbbrCollection = CGroupAbbr.Convert(.GroupAbbrCollection)
                    End If

                    If Not .ProgramKeyCollection Is Nothing Then
                        ret.Address.ProgramKeyCollection = CProgramKey.Convert(.ProgramKeyCollection)
                    End If
                End With
            End If

            ' Without source authentication, ret.Authentication keeps whatever the new CDeviceData
            ' gives it. When it is present, AuthSetting is passed on without a null check, and
            ' _AppOption must not be Nothing because its flag is read.
            If Not _DeviceData.Authentication Is Nothing Then
                ret.Authentication = New DataObjectV512s.Device.CAuthentication()
                Dim isNeedTrack As Boolean
                isNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so ConvertItem builds a new V512s setting. With
                ' isNeedTrack True, a "UserSelect" track type becomes "OnWithUserAuthentication";
                ' with False, it becomes "None".
                ret.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ret.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Track追加 
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' The track collection is converted only when the V50 data has one; otherwise
                    ' the new CAuthentication's own value stands.
                    ret.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return ret

        End Function

    End Class

End Namespace
