' Creates user boxes on a device through OpenAPI AppReqCreateUserBox messages, sending one request
' per entry of a CUserBoxList, and maps authentication data types between two enums. Each create
' method builds the XML request from m_AuthKey, m_LockKey and the entry's data, logs it, sends it
' through m_Req.Request, keeps the raw reply in m_Response and, on an acknowledgement, writes the
' device-assigned box ID back into the entry. The first rejected reply ends the loop with False
' after the fault is parsed into m_Fault and GetOpenApiError runs. An exception anywhere in the
' loop also yields False. Progress goes out through NowExcutingStatus before each request.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数"
#Region "CSdkSequenceから移動"
#End Region

#End Region


#Region "イベント"
#Region "CSdkSequenceから移動"
#End Region
#End Region

#Region "関数"
#Region "CreatePrivateBox"
        ''' <summary>
        ''' Creates one private box per list entry, owned by that entry's user name, and returns
        ''' True only when the device lacks box support or every entry was acknowledged. Processing
        ''' stops at the first failure, so entries before it already carry their new BoxID while
        ''' later entries are never sent.
        ''' </summary>
        Public Function CreatePrivateBox( _
                                        ByVal _UserBoxList As CUserBoxList, _
                                        ByVal _BoxNameToUserName As Boolean _
                                        ) As Boolean
            '個人ボックスがサポートされていない場合はtrue
            If Not isSupportBox() Then
                ' An unsupported device counts as success, so callers continue their sequence
                ' without treating it as an error.
                Return True
            End If

            '3.5.1.ボックスの作成
            Dim GetRetryCount As Integer = 0
            ' The same timeout and GetRetryCount values are passed to m_Req.Request for every
            ' entry in the loop.
            Dim timeout As Integer = 1000 '1sec

            Dim rc As Boolean = True
            Dim retry As Boolean = False
            Dim retryCount As Integer = 0

            Dim message As String

            '変数の初期化
            Dim BoxID As String
            Dim i As Integer
            Dim boxInfo As CBoxInfo

            '3.3.2.1.1.メッセージ送受信前処理
            '3.3.2.1.2.ユーザーメッセージ送受信処理
            message = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            ' Progress text is the resource message followed by the one-based index and this
            ' suffix; with 3 entries the second iteration reports message & "2/3".
            Dim apendix As String = "/" & _UserBoxList.Count

            Try


                'UserBoxListの数分ループさせます。
                For i = 0 To _UserBoxList.Count - 1
                    ' The event is raised before the request is sent, so listeners see the
                    ' position even for the entry that then fails.
                    RaiseEvent NowExcutingStatus(message & (i + 1) & apendix)

                    boxInfo = _UserBoxList.Item(i)

                    Dim req As String
                    Dim res As String
                    ' The two requests differ only in the box Name: with the flag set it comes
                    ' from GetBoxNameToUserName applied to the user name, otherwise the entry's
                    ' current BoxID is used as the name.
                    If _BoxNameToUserName Then
                        Dim boxName As String = GetBoxNameToUserName(boxInfo.CreateInf.UserName)
                        ' The request asks for automatic creation without overwriting, sends a
                        ' fixed BoxID of 1 and TrackID 1, and passes the user name through
                        ' ToSafeHtml before it is placed in the XML.
                        req = String.Format( _
                                    "<AppReqCreateUserBox>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo>" & _
                                    "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                                    "<BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo>" & _
                                    "</AppReqCreateUserBox>", _
                                    m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(boxInfo.CreateInf.UserName), boxName)
                    Else
                        req = String.Format( _
                                    "<AppReqCreateUserBox>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo>" & _
                                    "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                                    "<BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo>" & _
                                    "</AppReqCreateUserBox>", _
                                    m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(boxInfo.CreateInf.UserName), boxInfo.BoxID)
                    End If

                    ' The outgoing XML is logged under the _In tag and the reply under the _Out
                    ' tag, so the pair can be matched in the log.
                    Me.myLogger.XmlLog("CreatePrivateBox_In", req)

                    '+++
                    'OpenAPI I/Fのメッセージ交換処理
                    '+++
                    res = m_Req.Request("AppReqCreateUserBox", GetRetryCount, timeout, req)

                    Me.myLogger.XmlLog("CreatePrivateBox_Out", res)
                    ' m_Response always holds the most recent reply, so after a failure it
                    ' contains the rejected reply for the caller to inspect.
                    m_Response = res


                    ' Only an acknowledged reply counts as success; the ID read from the reply
                    ' replaces whatever BoxID the entry held, since the request itself only sent
                    ' 1.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        BoxID = CMessageUtility.ExtractBoxID(res, m_MessageNamespace)
                        boxInfo.BoxID = BoxID

                        log("CreatePrivateBox", True, boxInfo.CreateInf.UserName)
                    Else
                        '3.3.2.1.3.応答内容による分岐
                        'デバイスがアクセスロックされていたらエラー
                        Try
                            ' Any exception from fault parsing or GetOpenApiError is swallowed so
                            ' that the failure still reaches the log and the False return; if
                            ' GetFault throws, m_Fault keeps the value from an earlier call.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            GetOpenApiError()

                        Catch ex As Exception

                        End Try

                        Dim errorDetail As String = ""
                        ' m_Fault can be Nothing here, so its detail is only read behind this
                        ' check.
                        If m_Fault IsNot Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePrivateBox", False, boxInfo.CreateInf.UserName)
                        ' Returning here leaves the remaining entries unsent; the caller gets no
                        ' count of how many boxes were created.
                        Return False
                    End If

                    '20件ごとに0.5秒sleep
                    If (i Mod 20 = 0) Then
                        Threading.Thread.Sleep(500)
                    End If
                Next
                ' Reached only when every entry was acknowledged; an empty list also returns True
                ' without sending anything.
                Return True


            Catch ex As Exception
                ' Exceptions from the request, the reply parsing or a status event handler all end
                ' here, logged with "Exception" in place of a user name.
                log("CreatePrivateBox", False, "Exception")
                Return False
            Finally
                ' Runs on every exit path, including the early returns inside the loop.
                boxInfo = Nothing
            End Try
        End Function
#End Region

#Region "CreatePublicBox"
        ''' <summary>
        ''' Creates one public box per list entry and returns True when the device lacks either
        ''' abbreviated-address or box support, or when every entry was acknowledged. It stops at
        ''' the first rejected reply, with earlier entries already holding their new BoxID.
        ''' </summary>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean
            '短縮宛先がサポートされていない場合はtrue
            If Not isSupportAbbr() Then
                ' Both support checks must pass before any request is sent; either one failing is
                ' reported as success.
                Return True
            End If
            '公開ボックスがサポートされていない場合はtrue
            If Not isSupportBox() Then
                Return True
            End If


            '3.5.2.ボックスの作成(公開ボックス登録)
            Dim GetRetryCount As Integer = 0
            Dim timeout As Integer = 1000 '1sec

            Dim rc As Boolean = True
            Dim retry As Boolean = False
            Dim retryCount As Integer = 0

            Dim message As String

            '変数の初期化
            Dim BoxID As String
            Dim i As Integer

            '3.3.2.1.1.メッセージ送受信前処理
            '3.3.2.1.2.ユーザーメッセージ送受信処理
            message = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            ' With 10 entries the fourth iteration reports message & "4/10".
            Dim apendix As String = "/" & _UserBoxList.Count

            Try


                'UserBoxListの数分ループさせます。
                For i = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(message & (i + 1) & apendix)

                    Dim boxInfo As CBoxInfo = _UserBoxList.Item(i)

                    Dim req As String
                    Dim res As String
                    ' The escaped box name fills both the owner UserName and the box Name, the
                    ' owner type and attribute are Public, and the entry's GenFormatAutoCnv value
                    ' is inserted unescaped.
                    req = String.Format( _
                                "<AppReqCreateUserBox>" & _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<LockKey>{1}</LockKey>" & _
                                "<OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo>" & _
                                "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                                "<BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo>" & _
                                "</AppReqCreateUserBox>", _
                                m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(boxInfo.ComInf.BoxName), CMessageUtility.ToSafeHtml(boxInfo.ComInf.BoxName), boxInfo.GenFormatAutoCnv)


                    Me.myLogger.XmlLog("CreatePublicBox_In", req)

                    '+++
                    'OpenAPI I/Fのメッセージ交換処理
                    '+++
                    res = m_Req.Request("AppReqCreateUserBox", GetRetryCount, timeout, req)

                    Me.myLogger.XmlLog("CreatePublicBox_Out", res)
                    m_Response = res


                    ' On acknowledgement the reply's box ID overwrites the entry's BoxID, which
                    ' later steps can use to refer to the created box.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        BoxID = CMessageUtility.ExtractBoxID(res, m_MessageNamespace)
                        boxInfo.BoxID = BoxID

                        log("CreatePublicBox", True, boxInfo.ComInf.BoxName)
                    Else
                        '3.3.2.1.3.応答内容による分岐
                        'デバイスがアクセスロックされていたらエラー
                        Try
                            ' Parsing failures are ignored here so the False return below still
                            ' happens; m_Fault may then keep an earlier value.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            GetOpenApiError()

                        Catch ex As Exception

                        End Try

                        Dim errorDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, boxInfo.ComInf.BoxName)
                        ' The first rejected entry ends the whole run, so later entries keep their
                        ' old BoxID.
                        Return False
                    End If

                    '20件ごとに0.5秒sleep
                    If (i Mod 20 = 0) Then
                        Threading.Thread.Sleep(500)
                    End If
                Next
                Return True


            Catch ex As Exception
                ' Any exception, including one thrown by a status event handler, turns into a
                ' False result.
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally
            End Try
        End Function

#Region "CreatePublicBox-NOシファクス登録対応-"
        ''' <summary>
        ''' Same sequence as the other CreatePublicBox overload, except that each acknowledged box
        ''' ID is also copied to _UserBoxId. After a full run it holds the ID of the last entry;
        ''' after a failure it holds the last successful ID, or the caller's value if no entry
        ''' succeeded.
        ''' </summary>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList, ByRef _UserBoxId As String) As Boolean
            '短縮宛先がサポートされていない場合はtrue
            If Not isSupportAbbr() Then
                ' On this early return _UserBoxId is left exactly as the caller passed it.
                Return True
            End If
            '公開ボックスがサポートされていない場合はtrue
            If Not isSupportBox() Then
                Return True
            End If


            '3.5.2.ボックスの作成(公開ボックス登録)
            Dim GetRetryCount As Integer = 0
            Dim timeout As Integer = 1000 '1sec

            Dim rc As Boolean = True
            Dim retry As Boolean = False
            Dim retryCount As Integer = 0

            Dim message As String

            '変数の初期化
            Dim BoxID As String
            Dim i As Integer

            '3.3.2.1.1.メッセージ送受信前処理
            '3.3.2.1.2.ユーザーメッセージ送受信処理
            message = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            Dim apendix As String = "/" & _UserBoxList.Count

            Try


                'UserBoxListの数分ループさせます。
                For i = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(message & (i + 1) & apendix)

                    Dim boxInfo As CBoxInfo = _UserBoxList.Item(i)

                    Dim req As String
                    Dim res As String
                    req = String.Format( _
                                "<AppReqCreateUserBox>" & _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<LockKey>{1}</LockKey>" & _
                                "<OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo>" & _
                                "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                                "<BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo>" & _
                                "</AppReqCreateUserBox>", _
                                m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(boxInfo.ComInf.BoxName), CMessageUtility.ToSafeHtml(boxInfo.ComInf.BoxName), boxInfo.GenFormatAutoCnv)


                    Me.myLogger.XmlLog("CreatePublicBox_In", req)

                    '+++
                    'OpenAPI I/Fのメッセージ交換処理
                    '+++
                    res = m_Req.Request("AppReqCreateUserBox", GetRetryCount, timeout, req)

                    Me.myLogger.XmlLog("CreatePublicBox_Out", res)
                    m_Response = res


                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        BoxID = CMessageUtility.ExtractBoxID(res, m_MessageNamespace)
                        boxInfo.BoxID = BoxID
                        ' Overwritten on every acknowledged entry, so with several entries only
                        ' the last ID is kept.
                        _UserBoxId = BoxID
                        log("CreatePublicBox", True, boxInfo.ComInf.BoxName)
                    Else
                        '3.3.2.1.3.応答内容による分岐
                        'デバイスがアクセスロックされていたらエラー
                        Try
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            GetOpenApiError()

                        Catch ex As Exception

                        End Try

                        Dim errorDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, boxInfo.ComInf.BoxName)
                        ' _UserBoxId is not cleared on failure, so callers must check the result
                        ' before using it.
                        Return False
                    End If

                    '20件ごとに0.5秒sleep
                    If (i Mod 20 = 0) Then
                        ' Same pacing as the other loops: a half-second pause at i = 0, 20, 40 and
                        ' so on.
                        Threading.Thread.Sleep(500)
                    End If
                Next
                Return True


            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                ' An exception thrown after an acknowledged entry leaves that entry's ID in
                ' _UserBoxId even though False is returned.
                Return False
            Finally
            End Try
        End Function
#End Region

#End Region

#End Region


#Region "サブルーチン"
#Region "CheckStatus"
        ''' <summary>
        ''' Treats Nothing, the empty string and exactly "0" as invalid IDs; the comparison is
        ''' exact, so "00" or " 0" return True.
        ''' </summary>
        Protected Function isGoodId(ByVal id As String) As Boolean
            If id Is Nothing Then
                Return False
            End If
            If "".Equals(id) Then
                Return False
            End If

            If "0".Equals(id) Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Same checks as isGoodId except that "0" is accepted, so only Nothing and the empty
        ''' string are rejected.
        ''' </summary>
        Protected Function isGoodKey(ByVal key As String) As Boolean
            If key Is Nothing Then
                Return False
            End If
            If "".Equals(key) Then
                Return False
            End If
            Return True
        End Function

#End Region


        ''' <summary>
        ''' A device setting of Biometric wins regardless of the user's type; otherwise the user
        ''' enum member is mapped to the device enum member of the same name, and any user value
        ''' without a listed case gives None.
        ''' </summary>
        Private Function ConvertAuthDataType( _
                    ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, _
                        ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum

            ' Starts at None so that an unmatched user type, such as the user enum's own None,
            ' falls through to None.
            Dim oNewDeType As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
            ' Here the user's type is ignored entirely; for example device Biometric with user
            ' Felica still returns Biometric.
            If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                Return CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Else
                Select Case oUserDeviceType
                    Case CUserAuthData.AuthDataTypeEnum.Biometric
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    Case CUserAuthData.AuthDataTypeEnum.Felica
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    Case CUserAuthData.AuthDataTypeEnum.Mifare
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    Case CUserAuthData.AuthDataTypeEnum.Hid
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    Case CUserAuthData.AuthDataTypeEnum.MifarePid
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    Case CUserAuthData.AuthDataTypeEnum.LegicPid
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    Case CUserAuthData.AuthDataTypeEnum.Ssfc
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    Case CUserAuthData.AuthDataTypeEnum.HidIClass
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    Case CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    ' Covers every user value not listed above, so new user enum members map to
                    ' None until a case is added.
                    Case Else
                        oNewDeType = CAuthDeviceSetting.AuthDataTypeEnum.None
                End Select
                Return oNewDeType
            End If

        End Function
#End Region


    End Class
End Namespace
