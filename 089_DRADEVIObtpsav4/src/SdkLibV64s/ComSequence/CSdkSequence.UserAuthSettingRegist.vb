' Registers each user's authentication setting on the device, one request per user, through the
' shared request object m_Req and the namespace and keys held by the class. For each entry it
' picks the create conditions from whether the stored authentication number is valid. It then
' builds the request body around the message from CMessageUtility, raises a progress event, logs
' the request and response XML, and on acknowledgement writes the device-assigned number back into
' the collection. The loop stops at the first rejected user, so earlier users stay registered, and
' InitAppReq must have set m_Req and m_MessageNamespace beforehand.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV64s

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー"
        '基本情報

#End Region

#Region "イベント"
        '実行中ステータスイベントハンドラー
#End Region

#Region "基本認証"

        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV64s.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' When the service is not supported, or the input is missing or empty, the method
            ' counts as a success, so a caller's batch carries on.
            If isSupportUser() = False Then    'Userサービスサポートしていないときは処理抜ける
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim _intSleepTime As Integer = 0 '連続送信時の間隔
            Dim _intTimeOut As Integer = 1000
            Dim _authNoAuto As Boolean = False
            Dim _authNoOverWrite As Boolean = True
            Dim _OkCount As Integer = 0
            Dim _resStrNowExcuting As String = Logger.CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            Dim _resStrSlash As String = "/" & _UserInfoCollection.Count

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    Dim _UserInfo As DataObjectV64s.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)

                    ' An invalid number means the device must assign one, so Auto is sent as true,
                    ' OverWrite as false, and AuthNo as "0" in the body. A valid number is sent as
                    ' it stands with OverWrite true.
                    If isGoodId(_UserInfo.AuthUserSetting.AuthNo) = False Then
                        _authNoAuto = True
                        _authNoOverWrite = False
                        _UserInfo.AuthUserSetting.AuthNo = "0"  '保存データに認証No.がないため"0"のまま
                    Else
                        _authNoAuto = False
                        _authNoOverWrite = True
                    End If

                    ' The + binds tighter than &, so for the third of five users this sends the
                    ' resource text followed by "3/5".
                    RaiseEvent NowExcutingStatus(_resStrNowExcuting & i + 1 & _resStrSlash)

                    Dim _xmlMessage As String = Utility.CMessageUtility.GetAuthUserSettingMessage(_UserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))
                    Dim _reqMsg As String = System.String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, _authNoAuto.ToString.ToLower, _authNoOverWrite.ToString.ToLower, m_LockKey, _xmlMessage)
                    Me.myLogger.XmlLog("RegistUserAuthSetting_In", _reqMsg)   'xmlログ出力
                    Dim _resMsg As String = m_Req.Request("AppReqSetUserAuthSetting", _intSleepTime, _intTimeOut, _reqMsg)
                    Me.myLogger.XmlLog("RegistUserAuthSetting_Out", _resMsg)
                    Me.m_Response = _resMsg
                    If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                        _OkCount = _OkCount + 1
                        ' The number parsed from the acknowledgement replaces the "0" or the
                        ' earlier value, so the caller's collection holds the device's number
                        ' afterwards.
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = Utility.CMessageUtility.GetAuthNo(_resMsg, m_MessageNamespace)
                        log("RegistUserAuthSetting", True, _UserInfo.AuthUserSetting.UserName)
                    Else
                        ' Fault parsing is best effort; whatever it yields, this branch still ends
                        ' in the False return below.
                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(_resMsg, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim _faultDetail As String = ""
                        If Not m_Fault Is Nothing Then
                            _faultDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistUserAuthSetting", False, _UserInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Any exception, including one from the request call, ends the whole batch with
                ' False and no log line.
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "ネットワーク設定一括登録"








#End Region


    End Class
End Namespace
