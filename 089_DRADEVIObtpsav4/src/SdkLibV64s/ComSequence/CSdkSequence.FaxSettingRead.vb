' Fetches the device's fax settings with one OpenAPI AppReqGetDeviceInfoDetail request for the Fax
' item and stores them in the target device's network setting. The request carries m_AuthKey, so
' it only succeeds after a login has filled that key. The raw reply is kept in m_Response. An
' acknowledged reply is parsed by CMessageUtility into DeviceFaxSetting. A fault reply is stored
' in m_Fault and passed on through GetOpenApiError.
Option Strict On

Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataConvertV64
Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.AdditionalFunction
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.OpenAPISDK.SchemaV64_5.SchemaV64_5
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV64s.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "PS-A対応"
#End Region

#Region "一括設定・削除（モック）"

#Region "WriteAbbrPhotoDataByPackage"
#End Region

#Region "DeleteTrackByPackage"
#End Region

#Region "DeleteUserByPackage(PS-Aのｺｰﾄﾞをそのまま流用。コードは未動作検証中)"
#End Region

#Region "DeleteUserAuthDataByPackage"


#End Region

#End Region

#Region "update（モック）"

#Region "CreateUserPrivateBoxByPackage"

#End Region

#End Region

#Region "追加（モック）"

#Region "GetDeviceInfoDetail_FaxSetting"
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean

            ' m_AuthKey is inserted without escaping, so the key must not contain XML-special
            ' characters.
            Dim strRequest As String = _
                String.Format( _
                    "<AppReqGetDeviceInfoDetail><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                    m_AuthKey _
                )
            Dim AppStart As Integer
            Dim AppEnd As Integer

            AppStart = 0
            AppEnd = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", strRequest)
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", AppStart, AppEnd, strRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", strResponse)
                ' The raw reply is saved before it is checked, so a caller can inspect m_Response
                ' whether the call succeeds or fails.
                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' An acknowledged reply can still give False here if the fax data cannot be
                    ' parsed. In that case m_Fault is not updated.
                    If Not CMessageUtility.SetDeviceFaxSetting(strResponse, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) Then
                        Return False
                    End If
                Else
                    '失敗の場合は処理を終了し、エラー情報をFaultレスポンスから取得する
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#End Region


#Region "機能追加対応(パネルパターン設定)"

#Region "GetPanelPatternSetting"
#End Region
#End Region

#Region "変更検知処理"


#End Region

    End Class
End Namespace
