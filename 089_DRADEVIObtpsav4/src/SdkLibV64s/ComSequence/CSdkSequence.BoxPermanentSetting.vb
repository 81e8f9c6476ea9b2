' Reads the device's box permanent settings with one AppReqGetDevicePermanentSetting request whose
' RequestItem is Box. It stores the parsed result in the Box part of the target device's permanent
' settings. The request uses the m_AuthKey from the session, and the raw reply is kept in
' m_Response.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' CSdkSequence
        ''' </summary>

        '--------------
        'メンバ
        '--------------

        '-------------------------
        'データオブジェクト
        '--------------------------

        'Delta

        '--------------------------------------------------
        'メンバ
        '--------------------------------------------------
        '認証キー

        'OpenAPIバージョン
        'メッセージnamespace
        '異常情報

        '------------------------
        'その他クラス
        '------------------------
        '作業フォルダー パスの最後に"\"は付かないこを想定してください。

        'ロガー


        '--------------------------------------
        'OpenAPI要求用メンバ
        '--------------------------------------

        '--------------------------------------
        'OpenAPI応答用メンバ
        '--------------------------------------

#Region "repairing"
        Public Function GetBoxPermanentSetting() As Boolean
            '--------------------------------------------------
            'APLOG ApplicationLogの作成
            '--------------------------------------------------

            '--------------------------------------------------
            'メッセージ作成
            '--------------------------------------------------
            Dim msg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                 "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                 "<RequestItem>Box</RequestItem>" & _
                                 "</AppReqGetDevicePermanentSetting>", m_AuthKey)


            '--------------------------------------------------
            'メッセージログ作成（要求）
            '--------------------------------------------------
            Dim maxnum As Integer = 0
            ' Both are zero, and they go in the positions where GetUserBoxList passes its retry
            ' count and timeout.
            Dim executedCount As Integer = 0

            '-------------------------------------------------
            '要求
            '-------------------------------------------------
            Try
                myLogger.XmlLog("GetBoxPermanentSetting_In", msg)
                Dim rsp As String = m_Req.Request("AppReqGetDevicePermanentSetting", maxnum, executedCount, msg)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", rsp)

                m_Response = rsp

                If CMessageUtility.IsAck(rsp, m_MessageNamespace) Then

                    ' SetBoxPermanentSetting writes the parsed values into the Box object, and
                    ' False means the reply could not be applied.
                    If Not CMessageUtility.SetBoxPermanentSetting(rsp, _
                                                                m_MessageNamespace, _
                                                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then

                        ' A parse failure returns False without logging the step and without
                        ' setting LastError, unlike the device-reported case below.
                        Return False
                    End If
                    log("GetBoxPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetBoxPermanentSetting", False)

                    ' GETCONFIG is set only when the device answers with a fault; an exception
                    ' leaves LastError unchanged.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception from the request or from parsing is logged as a failed step and
                ' reported as False, not thrown.
                log("GetBoxPermanentSetting", False)
                Return False
            End Try

        End Function




#End Region









    End Class
End Namespace
