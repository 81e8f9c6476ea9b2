' Creates mailboxes on the target device one request at a time, and also holds two string checks
' and an auth-type mapping. Each creation method first checks the device family and support flags,
' and returns True without sending anything when creation does not apply. It then walks the list
' in order: it raises a progress event, builds an AppReqCreateUserBox XML message with the shared
' m_AuthKey and m_LockKey, logs it, sends it through m_Req and tests the reply for an Ack. On an
' Ack the device-assigned BoxID is written back into the item. On the first failure the fault is
' read into m_Fault, the box is logged as failed and False is returned, so the boxes already
' created stay on the device.
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.RemoteScan
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.Function
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Net.Sockets
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV71.ComSequence

Partial Public MustInherit Class CSdkSequence


#Region "メンバ"

#End Region

#Region "イベント"
#End Region

#Region "ボックス作成"
    ''' <summary>
    ''' ユーザーボックスの作成を行う
    ''' </summary>
    ''' <param name="_UserBoxList">作成するボックス情報のリスト</param>
    ''' <param name="_BoxNameToUserName">ユーザー名でボックスを作成する場合、True (Private)</param>
    ''' <returns>成功した場合、True</returns>
    ''' <remarks></remarks>
    Public Function CreatePrivateBox(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

        '開発者SD紐付け製品の場合
        If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
            'sparrowで開発者向け登録の場合はUserBox作成処理は行わないでください。
            Return True
        End If

        ' Returning True here, or for the two device families above, reports success although no
        ' request is sent and no BoxID changes, so a caller cannot tell a skipped run from a
        ' completed one.
        If Not Me.isSupportBox() Then
            Return True
        End If

        Dim Response As String
        Dim strXmlSndMsgReq As String
        Dim intTimeOutSecond As Integer = 0 'タイムアウト秒数
        Dim intResearchInterval As Integer = 1000 'リサーチ間隔
        ' Zero-based index into the list; the progress text shows it one-based.
        Dim boxCount As Integer
        Dim BoxInfo As Device.Box.CBoxInfo
        Dim ResultBoxID As String

        Dim strNowExecuting As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
        ' Built once per call. With 5 boxes this is "/5", so the third iteration raises the
        ' resource text followed by "3/5".
        Dim strProgressMsg As String = "/" + _UserBoxList.Count.ToString

        Try
            ' Items go strictly in list order, and an empty list skips the loop and returns True
            ' without any request. After processing index 0, 20, 40 and so on, the thread pauses
            ' 0.5 s, so the first box also triggers a pause; 45 boxes give three pauses, 1.5 s in
            ' total.
            For boxCount = 0 To _UserBoxList.Count - 1

                'プログレスイベント
                RaiseEvent NowExcutingStatus(strNowExecuting & (boxCount + 1).ToString & strProgressMsg)

                ' The ID written back after an Ack is assigned to this item, taken by index from
                ' _UserBoxList.
                BoxInfo = _UserBoxList.Item(boxCount)

                ' Both branches send the same Private box request with the escaped user name as
                ' owner. They differ only in the Name element: the text from GetBoxNameToUserName,
                ' or the item's current BoxID value.
                If _BoxNameToUserName Then
                    'boxの名前にユーザーの名前を使用する場合
                    Dim BoxName As String = GetBoxNameToUserName(BoxInfo.CreateInf.UserName)

                    ' BoxID is always sent as 1 with Auto true and OverWrite false. The method
                    ' takes the resulting ID from the reply, not from this element.
                    strXmlSndMsgReq = String.Format("<AppReqCreateUserBox>" + _
                        "<OperatorInfo>" + _
                        "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<LockKey>{1}</LockKey>" + _
                        "<OwnerInfo>" + _
                        "<UserType>User</UserType>" + _
                        "<UserName>{2}</UserName>" + _
                        "<TrackID>1</TrackID>" + _
                        "</OwnerInfo>" + _
                        "<CreateCondition>" + _
                        "<Auto>true</Auto>" + _
                        "<OverWrite>false</OverWrite>" + _
                        "</CreateCondition>" + _
                        "<BoxInfo>" + _
                        "<BoxID>1</BoxID>" + _
                        "<BoxAttribute>" + _
                        "<Category>Functional</Category>" + _
                        "<Type>User</Type>" + _
                        "<Attribute>Private</Attribute>" + _
                        "</BoxAttribute>" + _
                        "<Name>{3}</Name>" + _
                        "<SearchKey>Other</SearchKey>" + _
                        "<WellUse>false</WellUse>" + _
                        "</BoxInfo>" + _
                        "</AppReqCreateUserBox>", _
                        m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(BoxInfo.CreateInf.UserName), BoxName)

                Else
                    'ボックスを作成
                    strXmlSndMsgReq = String.Format("<AppReqCreateUserBox>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                        "<LockKey>{1}</LockKey>" + _
                                        "<OwnerInfo>" + _
                                        "<UserType>User</UserType>" + _
                                        "<UserName>{2}</UserName>" + _
                                        "<TrackID>1</TrackID>" + _
                                        "</OwnerInfo>" + _
                                        "<CreateCondition>" + _
                                        "<Auto>true</Auto>" + _
                                        "<OverWrite>false</OverWrite>" + _
                                        "</CreateCondition>" + _
                                        "<BoxInfo>" + _
                                        "<BoxID>1</BoxID>" + _
                                        "<BoxAttribute>" + _
                                        "<Category>Functional</Category>" + _
                                        "<Type>User</Type>" + _
                                        "<Attribute>Private</Attribute>" + _
                                        "</BoxAttribute>" + _
                                        "<Name>{3}</Name>" + _
                                        "<SearchKey>Other</SearchKey>" + _
                                        "<WellUse>false</WellUse>" + _
                                        "</BoxInfo>" + _
                                        "</AppReqCreateUserBox>", _
                                        m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(BoxInfo.CreateInf.UserName), BoxInfo.BoxID)
                End If

                ' Logged exactly as built; unlike the public variants, nothing in this request is
                ' masked.
                myLogger.XmlLog("CreatePrivateBox_In", strXmlSndMsgReq)
                ' Every box uses the same operation name, a time-out of 0 and an interval of 1000,
                ' passed unchanged to m_Req.
                Response = m_Req.Request("AppReqCreateUserBox", intTimeOutSecond, intResearchInterval, strXmlSndMsgReq)
                myLogger.XmlLog("CreatePrivateBox_Out", Response)
                ' Stored before the Ack test, so the instance keeps the reply even for the box
                ' whose failure ends the method.
                m_Response = Response
                '作成に成功した場合
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    'BoxIDを取得
                    ResultBoxID = CMessageUtility.ExtractBoxID(Response, m_MessageNamespace)
                    ' Replaces the item's BoxID with the value extracted from the Ack, so each
                    ' successfully created item ends up carrying the device's ID.
                    BoxInfo.BoxID = ResultBoxID

                    ' Success is logged per box under the owner's user name.
                    log("CreatePrivateBox", True, BoxInfo.CreateInf.UserName)
                Else
                    ' Any exception from fault parsing or from GetOpenApiError is swallowed here,
                    ' so the failed box is still logged and False returned instead of falling to
                    ' the outer handler.
                    Try
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    If Not m_Fault Is Nothing Then
                        Dim resultDetails As String = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' The failure log names the owner user, matching the success log above.
                    log("CreatePrivateBox", False, BoxInfo.CreateInf.UserName)
                    ' Stops at the first failed box. Boxes before it stay created with their new
                    ' IDs, and boxes after it are never sent.
                    Return False
                End If

                '20ごとに0.5秒Sleep
                If boxCount Mod 20 = 0 Then Thread.Sleep(500)
            Next
            ' Reached only when every item received an Ack.
            Return True
        Catch ex As Exception
            ' Any exception escaping the loop is logged with the text "Exception" in place of a
            ' user name and turned into False, so this method does not throw from the loop.
            log("CreatePrivateBox", False, "Exception")
            Return False
        Finally
            ' Clears only the local reference and runs on every exit path, including the Returns
            ' inside the loop.
            BoxInfo = Nothing
        End Try
    End Function


    ''' <summary>
    ''' パブリックボックス作成
    ''' </summary>
    ''' <param name="_UserBoxList">作成するボックス情報のリスト</param>
    ''' <returns>成功した場合True</returns>
    ''' <remarks></remarks>
    Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList) As Boolean

        '開発者SD紐付け製品の場合
        If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
            'sparrowで開発者向け登録の場合はUserBox作成処理は行わないでください。
            Return True
        End If


        ' Public boxes need this flag as well as box support; if either is missing the method
        ' returns True with nothing created.
        If Not Me.isSupportAbbr Then
            Return True
        End If

        If Not Me.isSupportBox Then
            Return True
        End If

        Dim Response As String
        Dim strXmlSndMsgReq As String
        Dim intTimeOutSecond As Integer = 0 'タイムアウト秒数
        Dim intResearchInterval As Integer = 1000 'リサーチ間隔
        Dim boxCount As Integer
        Dim BoxInfo As Device.Box.CBoxInfo
        Dim ResultBoxID As String

        ' Same progress pattern as the private method, but with the public-box resource text.
        Dim strNowExecuting As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
        Dim strProgressMsg As String = "/" + _UserBoxList.Count.ToString

        Try
            ' Same ordering, early stop and pause every 20 items as the private loop.
            For boxCount = 0 To _UserBoxList.Count - 1

                'プログレスイベント
                RaiseEvent NowExcutingStatus(strNowExecuting & (boxCount + 1).ToString & strProgressMsg)

                ' Owner type and attribute are Public. Both UserName and Name receive the escaped
                ' ComInf.BoxName, and the password is XML-escaped with SecurityElement.Escape
                ' before insertion.
                BoxInfo = _UserBoxList.Item(boxCount)
                'ボックスを作成
                strXmlSndMsgReq = String.Format("<AppReqCreateUserBox>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "<OwnerInfo>" + _
                                    "<UserType>Public</UserType>" + _
                                    "<UserName>{2}</UserName>" + _
                                    "<TrackID>1</TrackID>" + _
                                    "</OwnerInfo>" + _
                                    "<CreateCondition>" + _
                                    "<Auto>true</Auto>" + _
                                    "<OverWrite>false</OverWrite>" + _
                                    "</CreateCondition>" + _
                                    "<BoxInfo>" + _
                                    "<BoxID>1</BoxID>" + _
                                    "<BoxAttribute>" + _
                                    "<Category>Functional</Category>" + _
                                    "<Type>User</Type>" + _
                                    "<Attribute>Public</Attribute>" + _
                                    "</BoxAttribute>" + _
                                    "<Name>{3}</Name>" + _
                                    "<SearchKey>Other</SearchKey>" + _
                                    "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" + _
                                    "<SmbEncryption>{5}</SmbEncryption>" + _
                                    "<Password>{6}</Password>" + _
                                    "</BoxInfo>" + _
                                    "</AppReqCreateUserBox>", _
                                    m_AuthKey, m_LockKey, _
                                     CMessageUtility.ToSafeHtml(BoxInfo.ComInf.BoxName), _
                                     CMessageUtility.ToSafeHtml(BoxInfo.ComInf.BoxName), _
                                     BoxInfo.GenFormatAutoCnv, BoxInfo.SmbEncryption, System.Security.SecurityElement.Escape(BoxInfo.Password))

                'パスワードはログに出力しない
                myLogger.XmlLog("CreatePublicBox_In", strXmlSndMsgReq.Replace("<Password>" & System.Security.SecurityElement.Escape(BoxInfo.Password) & "</Password>", "<Password>****</Password>"))
                ' The request sent still contains the escaped password; only the logged copy has
                ' it replaced by ****. That Replace matches because the same Escape call builds
                ' both the message and the search text.
                Response = m_Req.Request("AppReqCreateUserBox", intTimeOutSecond, intResearchInterval, strXmlSndMsgReq)
                myLogger.XmlLog("CreatePublicBox_Out", Response)
                ' Kept before the Ack test so the failing reply remains available on the instance.
                m_Response = Response

                '作成に成功した場合
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    'BoxIDを取得
                    ResultBoxID = CMessageUtility.ExtractBoxID(Response, m_MessageNamespace)
                    ' The device-assigned ID from the Ack overwrites the item's BoxID.
                    BoxInfo.BoxID = ResultBoxID

                    ' Public boxes are logged by box name, since they have no owning user here.
                    log("CreatePublicBox", True, BoxInfo.ComInf.BoxName)
                Else
                    ' Exceptions while reading the fault are ignored so that the failure path
                    ' below always runs.
                    Try
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    If Not m_Fault Is Nothing Then
                        Dim resultDetails As String = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("CreatePublicBox", False, BoxInfo.ComInf.BoxName)
                    ' First failure ends the run; earlier public boxes remain on the device with
                    ' updated IDs.
                    Return False
                End If

                '20ごとに0.5秒Sleep
                If boxCount Mod 20 = 0 Then Thread.Sleep(500)
            Next
            ' Reached only when every public box was acknowledged.
            Return True
        Catch ex As Exception
            ' Any exception in the loop becomes a logged "Exception" entry and a False result.
            log("CreatePublicBox", False, "Exception")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' パブリックボックス作成
    ''' </summary>
    ''' <param name="_UserBoxList">作成するボックス情報のリスト</param>
    ''' <returns>成功した場合True</returns>
    ''' <remarks></remarks>
    Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList, ByRef _UserBoxId As String) As Boolean

        '開発者SD紐付け製品の場合
        If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
            'sparrowで開発者向け登録の場合はUserBox作成処理は行わないでください。
            Return True
        End If

        ' Same checks, request and failure handling as the overload above; this one also returns
        ' the new ID through _UserBoxId.
        If Not Me.isSupportAbbr Then
            Return True
        End If

        If Not Me.isSupportBox Then
            Return True
        End If

        ' _UserBoxId is left untouched on every path that returns before the first Ack.
        Dim Response As String
        Dim strXmlSndMsgReq As String
        Dim intTimeOutSecond As Integer = 0 'タイムアウト秒数
        Dim intResearchInterval As Integer = 1000 'リサーチ間隔
        Dim boxCount As Integer
        Dim BoxInfo As Device.Box.CBoxInfo
        Dim ResultBoxID As String

        Dim strNowExecuting As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
        Dim strProgressMsg As String = "/" + _UserBoxList.Count.ToString

        Try
            ' Order, early stop and the 0.5 s pause after indices 0, 20, 40 work as in the other
            ' two loops.
            For boxCount = 0 To _UserBoxList.Count - 1

                'プログレスイベント
                RaiseEvent NowExcutingStatus(strNowExecuting & (boxCount + 1).ToString & strProgressMsg)

                ' Same Public owner, escaped box name and escaped password as the overload above.
                BoxInfo = _UserBoxList.Item(boxCount)
                'ボックスを作成
                strXmlSndMsgReq = String.Format("<AppReqCreateUserBox>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "<OwnerInfo>" + _
                                    "<UserType>Public</UserType>" + _
                                    "<UserName>{2}</UserName>" + _
                                    "<TrackID>1</TrackID>" + _
                                    "</OwnerInfo>" + _
                                    "<CreateCondition>" + _
                                    "<Auto>true</Auto>" + _
                                    "<OverWrite>false</OverWrite>" + _
                                    "</CreateCondition>" + _
                                    "<BoxInfo>" + _
                                    "<BoxID>1</BoxID>" + _
                                    "<BoxAttribute>" + _
                                    "<Category>Functional</Category>" + _
                                    "<Type>User</Type>" + _
                                    "<Attribute>Public</Attribute>" + _
                                    "</BoxAttribute>" + _
                                    "<Name>{3}</Name>" + _
                                    "<SearchKey>Other</SearchKey>" + _
                                    "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" + _
                                    "<SmbEncryption>{5}</SmbEncryption>" + _
                                    "<Password>{6}</Password>" + _
                                    "</BoxInfo>" + _
                                    "</AppReqCreateUserBox>", _
                                    m_AuthKey, m_LockKey, _
                                     CMessageUtility.ToSafeHtml(BoxInfo.ComInf.BoxName), _
                                     CMessageUtility.ToSafeHtml(BoxInfo.ComInf.BoxName), _
                                     BoxInfo.GenFormatAutoCnv, BoxInfo.SmbEncryption, System.Security.SecurityElement.Escape(BoxInfo.Password))

                'パスワードはログに出力しない
                myLogger.XmlLog("CreatePublicBox_In", strXmlSndMsgReq.Replace("<Password>" & System.Security.SecurityElement.Escape(BoxInfo.Password) & "</Password>", "<Password>****</Password>"))
                ' As before, only the logged copy had its Password element masked; the device
                ' receives the real escaped value.
                Response = m_Req.Request("AppReqCreateUserBox", intTimeOutSecond, intResearchInterval, strXmlSndMsgReq)
                myLogger.XmlLog("CreatePublicBox_Out", Response)
                ' Holds the latest reply, including the one for a failing box.
                m_Response = Response

                '作成に成功した場合
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    'BoxIDを取得
                    ResultBoxID = CMessageUtility.ExtractBoxID(Response, m_MessageNamespace)
                    ' The item receives the device's ID exactly as in the other overload.
                    BoxInfo.BoxID = ResultBoxID
                    ' Overwritten on every success, so after a full run it holds the ID of the
                    ' last list item. With an empty list or an early return it keeps the caller's
                    ' value.
                    _UserBoxId = ResultBoxID
                    log("CreatePublicBox", True, BoxInfo.ComInf.BoxName)
                Else
                    ' Exceptions from reading the fault are discarded so the box is still logged
                    ' and False returned.
                    Try
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    If Not m_Fault Is Nothing Then
                        Dim resultDetails As String = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("CreatePublicBox", False, BoxInfo.ComInf.BoxName)
                    ' On failure _UserBoxId still holds the previous box's ID, or the caller's
                    ' value when the very first box fails.
                    Return False
                End If

                '20ごとに0.5秒Sleep
                If boxCount Mod 20 = 0 Then Thread.Sleep(500)
            Next
            ' Reached only after every item was acknowledged.
            Return True
        Catch ex As Exception
            ' Exceptions inside the loop are logged as "Exception" and reported as False;
            ' _UserBoxId keeps whatever it held at that point.
            log("CreatePublicBox", False, "Exception")
            Return False
        End Try
    End Function

#End Region

#Region "共通メソッド 入力相変換"
    ''' <summary>
    ''' 環境設定チェック用メソッド
    ''' </summary>
    ''' <param name="id">IDを表す文字列</param>
    ''' <returns>IDが設定されている場合 True</returns>
    ''' <remarks></remarks>
    Protected Function isGoodId(ByVal id As String) As Boolean

        ' Three values count as unset: Nothing, the empty string and "0". Anything else passes, so
        ' " " or "00" return True.
        If id Is Nothing Then
            Return False
        ElseIf id.Equals("") Then
            Return False
        ElseIf id.Equals("0") Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' 環境設定チェック用メソッド
    ''' </summary>
    ''' <param name="key">Key</param>
    ''' <returns>Keyが設定されている場合 True</returns>
    ''' <remarks></remarks>
    Protected Function isGoodKey(ByVal key As String) As Boolean

        ' Unlike isGoodId, "0" is accepted here; only Nothing and the empty string return False.
        If key Is Nothing Then
            Return False
        ElseIf key.Equals("") Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' 認証方式・外部サーバ認証方式を相互に変換
    ''' </summary>
    ''' <param name="oDeviceType"></param>
    ''' <param name="oUserDeviceType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
        ' Starts as None, so every path that does not assign Felica returns None.
        Dim result As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None


        ' A device type of None overrides the user type: the result is None even when the user
        ' type is Felica.
        If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
            result = CAuthDeviceSetting.AuthDataTypeEnum.None
        Else
            ' Of all the arms, only the Felica one yields a value other than None. Every other
            ' user type, whether matched or falling to Case Else, maps to None.
            Select Case oUserDeviceType
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                ' Example: device type anything but None and user type Felica gives Felica; the
                ' same device type with any other user type gives None.
                Case CUserAuthData.AuthDataTypeEnum.Felica
                    result = CAuthDeviceSetting.AuthDataTypeEnum.Felica
                Case CUserAuthData.AuthDataTypeEnum.None
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case Else
                    result = CAuthDeviceSetting.AuthDataTypeEnum.None
            End Select
        End If

        ' The result is always either None or Felica, whatever values the two enums hold.
        Return result

    End Function


#End Region

End Class

End Namespace
