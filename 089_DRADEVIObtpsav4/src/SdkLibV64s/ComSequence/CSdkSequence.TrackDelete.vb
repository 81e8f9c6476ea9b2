' Sends the device a request to erase all track records and returns whether the device
' acknowledged it. The IsDeleteBox flag decides whether box data is deleted or kept as public. The
' request uses the session's m_AuthKey and m_LockKey and goes out through m_Req. The raw reply is
' kept in m_Response, and a rejected reply fills m_Fault and then calls GetOpenApiError before
' False is returned.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Threading

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバ変数"


#End Region

#Region "メソッド"

#Region "シーケンス"





        ''' <summary>
        ''' トラック情報を全て削除する
        ''' </summary>
        ''' <returns>削除成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqDeleteTrack
        ''' [parameter]
        ''' requestエレメント
        '''       messageName                     AppReqDeleteTrack
        ''' AppReqDeleteTrackエレメント
        '''       OperatorInfo                    認証キー
        '''       AllItem                         全消去フラグ:true固定
        ''' 　　  LockKey                         ロックキー
        ''' </remarks>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
            '機能のサポートチェック
            If (isSupportTrack() = False) Then
                ' When the device does not support tracks, nothing is sent and the call still
                ' counts as success.
                Return True
            End If

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim fileID As Integer = 0

            ' fileID stays 0 and timeout is a fixed 1000, and both are passed to m_Req.Request
            ' unchanged.
            Const timeout As Integer = 1000

            Try
                ' Send Request
                If IsDeleteBox Then
                    ' The two requests differ only in BoxOperation: "Delete" when IsDeleteBox is
                    ' True and "Public" otherwise.
                    xmlSend = String.Format("<AppReqDeleteTrack>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<AllItem>true</AllItem>" _
                                            & "<BoxOperation>{2}</BoxOperation>" _
                                            & "</AppReqDeleteTrack>",
                                            m_AuthKey, m_LockKey, "Delete")
                Else
                    xmlSend = String.Format("<AppReqDeleteTrack>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<AllItem>true</AllItem>" _
                                            & "<BoxOperation>{2}</BoxOperation>" _
                                            & "</AppReqDeleteTrack>",
                                            m_AuthKey, m_LockKey, "Public")
                End If

                ' Only the logged copy has the auth key masked, and the unmasked xmlSend is what
                ' is sent.
                myLogger.XmlLog("DeleteTrackAll_In", MaskAuthKeyForLog(xmlSend))

                ' Send Request
                xmlReceive = m_Req.Request("AppReqDeleteTrack", fileID, timeout, xmlSend)

                myLogger.XmlLog("DeleteTrackAll_Out", xmlReceive)

                ' The reply is stored before the ack check, so m_Response also holds fault
                ' replies.
                m_Response = xmlReceive

                If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                    log("DeleteTrackAll", True)
                Else

                    ' The fault is stored in the shared m_Fault before GetOpenApiError is called,
                    ' so both are done by the time False is returned.
                    m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                    GetOpenApiError()

                    log("DeleteTrackAll", False)

                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception from building, logging or sending is logged as a failure and
                ' reported as False rather than thrown.
                log("DeleteTrackAll", False)
                Return False
            Finally
            End Try

        End Function






#End Region

#End Region

    End Class

End Namespace
