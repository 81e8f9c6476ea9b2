' Sends box-management requests to a device, one XML request per box, through m_Req.Request,
' carrying m_AuthKey and m_LockKey as they stand at call time. Each of the three request loops
' follows the same sequence. It raises NowExcutingStatus with a "message n/total" progress string,
' logs the request and response XML, and keeps the raw response in m_Response. It then checks
' IsAck. On the first non-ack it loads m_Fault through GetFault and GetOpenApiError and returns
' False, and boxes handled earlier in the list are not reverted here. The create loops write the
' device-returned BoxID back into each CBoxInfo, so callers read new IDs from their own list.
' Small helpers validate ID and key strings and map an auth data type between two enums.
Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' ボックスタイプを複合機の設定に合わせる。
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As DataObjectV55.Device.Box.CUserBoxList) As Boolean
            ' Starts True and becomes False on the first non-ack or on any exception; the loop
            ' never continues past a failure.
            Dim _ReturnValue As Boolean

            Const nUserIdx As Integer = 0
            Const nServerIndex As Integer = 1000
            Dim sReq As String
            Dim sRes As String

            _ReturnValue = True
            '■メッセージ設定、通信処理
            Dim owner_message As String = Logger.CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' The progress counter is the position in the whole list, not among Group boxes. For
            ' example, with 5 boxes where only the 2nd and 4th are Group, the status strings are
            ' message & "2/5" and message & "4/5".
            Dim total As String = "/" & CStr(oUserBoxList.Count)
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As DataObjectV55.Device.Box.CBoxInfo = oUserBoxList(i)
                    ' Only boxes whose attribute is the string "Group" produce a request; every
                    ' other entry is skipped silently and raises no status event.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        RaiseEvent NowExcutingStatus(owner_message & CStr(i + 1) & total)

                        ' Reassigns ownership of the box, found by its BoxID, to the Public owner;
                        ' the BoxID goes into the XML as is, without ToSafeHtml.
                        sReq = String.Format( _
                        "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{2}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                            Me.m_AuthKey, _
                            Me.m_LockKey, _
                            oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", sReq)
                        sRes = Me.m_Req.Request("AppReqChangeUserBoxOwner", nUserIdx, nServerIndex, sReq)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", sRes)
                        ' Overwritten on every request, so after the function returns it holds the
                        ' last response, which on failure is the failing one.
                        Me.m_Response = sRes

                        ' GetFault is not wrapped in its own Try here, so an exception while
                        ' parsing the fault goes to the outer Catch; that Catch still returns
                        ' False.
                        If Not Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then
                            Me.m_Fault = Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                            _ReturnValue = False
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            Exit Function
                        Else
                            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception, from the request or from fault parsing, ends the loop with False
                ' and is logged with "Exception" in place of a box ID.
                _ReturnValue = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return _ReturnValue
        End Function


        ''' <summary>
        ''' Creates one private box per entry, owned by the entry's CreateInf.UserName.
        ''' _BoxNameToUserName decides the box name: True takes the name from GetBoxNameToUserName,
        ''' and False reuses the entry's current BoxID as the name.
        ''' </summary>
        Public Function CreatePrivateBox(ByVal _UserBoxList As DataObjectV55.Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            ' Without box support nothing is sent and True is returned, so True alone does not
            ' show that any box was created.
            If (Me.isSupportBox() = False) Then
                Return True
            End If

            Const nUserIdx As Integer = 0
            Const nServerIndex As Integer = 1000
            Dim sReq As String
            Dim sRes As String
            Dim nTmp As Integer = 0
            Dim _ReturnValue As Boolean = True
            Dim bInter As Boolean = False
            Dim nCount As Integer = 0
            Dim oBoxInfo As DataObjectV55.Device.Box.CBoxInfo
            Dim sBoxID As String
            Dim owner_message As String = Logger.CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            ' Built once from the list count; an empty list sends nothing, raises no status and
            ' returns True.
            Dim total As String = "/" & CStr(_UserBoxList.Count)
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    ' Unlike the Group-to-Public change, the status is raised for every entry
                    ' before its request is sent.
                    RaiseEvent NowExcutingStatus(owner_message & CStr(i + 1) & total)
                    oBoxInfo = _UserBoxList.Item(i)

                    ' In both branches the owner name is escaped with ToSafeHtml. Here the name
                    ' returned by GetBoxNameToUserName is inserted into the Name element without
                    ' escaping.
                    If (_BoxNameToUserName) Then
                        Dim sBoxName As String = Me.GetBoxNameToUserName(oBoxInfo.CreateInf.UserName)
                        ' The request always carries BoxID 1 with Auto true; the ID actually used
                        ' is read from the response at ExtractBoxID.
                        sReq = _
                            String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", _
                                Me.m_AuthKey, _
                                Me.m_LockKey, _
                                Utility.CMessageUtility.ToSafeHtml(oBoxInfo.CreateInf.UserName), _
                                sBoxName)
                    Else
                        ' The entry's BoxID is sent as the box Name. After a successful create
                        ' that same field is replaced by the returned ID, so the value used as the
                        ' name is no longer kept on the entry.
                        sReq = _
                            String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", _
                                   Me.m_AuthKey, _
                                   Me.m_LockKey, _
                                   Utility.CMessageUtility.ToSafeHtml(oBoxInfo.CreateInf.UserName), _
                                   oBoxInfo.BoxID)
                    End If
                    myLogger.XmlLog("CreatePrivateBox_In", sReq)

                    sRes = Me.m_Req.Request("AppReqCreateUserBox", nTmp, nServerIndex, sReq)

                    myLogger.XmlLog("CreatePrivateBox_Out", sRes)

                    Me.m_Response = sRes
                    If Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then
                        ' Updates the entry in place in the caller's list; callers later read the
                        ' device IDs from these entries.
                        sBoxID = Utility.CMessageUtility.ExtractBoxID(sRes, Me.m_MessageNamespace)
                        oBoxInfo.BoxID = sBoxID
                        log("CreatePrivateBox", True, oBoxInfo.CreateInf.UserName)

                    Else
                        '================================================================
                        ' Start: error check
                        '================================================================
                        Try
                            ' Wrapped so a fault that cannot be parsed still reaches the log and
                            ' the False return. If GetFault throws, m_Fault keeps whatever it held
                            ' before this call.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch exF1 As Exception
                        End Try
                        Dim ErrorDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        ' Logged by the owner's user name, the same key as the success log above.
                        log("CreatePrivateBox", False, oBoxInfo.CreateInf.UserName)


                        _ReturnValue = False
                        ' Exit Function returns _ReturnValue (False); the Finally block below
                        ' still runs.
                        Exit Function
                        '================================================================
                        ' End: error check
                        '================================================================
                    End If

                    ' Pauses 500 ms after the boxes at indexes 0, 20, 40 and so on, that is after
                    ' the 1st, 21st and 41st. For example, 45 boxes get three pauses, 1.5 seconds
                    ' in total.
                    If i Mod 20 = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If

                Next
                ' Reached only when every entry was acknowledged.
                _ReturnValue = True
                Return _ReturnValue

            Catch ex As Exception
                ' Any exception returns False; boxes created before it keep the IDs already
                ' written into their entries.
                log("CreatePrivateBox", False, "Exception")
                _ReturnValue = False
                Exit Function
            Finally
                ' Clears only the local reference; the entries in the caller's list keep their
                ' updated BoxID values.
                oBoxInfo = Nothing
            End Try

        End Function

        ''' <summary>
        ''' 公開ボックスの作成
        ''' </summary>
        ''' <param name="_UserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As DataObjectV55.Device.Box.CUserBoxList) As Boolean
            ' Both isSupportAbbr and isSupportBox must be True for any request to go out;
            ' otherwise True is returned with nothing created.
            If Me.isSupportAbbr() = False Then
                Return True
            End If
            If Me.isSupportBox() = False Then
                Return True
            End If

            Const nUserIdx As Integer = 0
            Const nServerIndex As Integer = 1000
            Dim sReq As String
            Dim sRes As String
            Dim nTmp As Integer = 0
            Dim _ReturnValue As Boolean = True
            Dim bInter As Boolean = False
            Dim nCount As Integer = 0
            Dim sBoxID As String
            Dim owner_message As String = Logger.CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            ' Same progress format as the other loops, e.g. message & "1/3" for the first of three
            ' boxes.
            Dim total As String = "/" & CStr(_UserBoxList.Count)
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(owner_message & CStr(i + 1) & total)
                    Dim oBoxInfo As DataObjectV55.Device.Box.CBoxInfo = _UserBoxList.Item(i)

                    ' ComInf.BoxName is escaped and sent as both the owner UserName and the box
                    ' Name. GenFormatAutoCnv is formatted into the XML by String.Format without
                    ' escaping.
                    sReq = _
                       String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", _
                           Me.m_AuthKey, _
                           Me.m_LockKey, _
                           Utility.CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), _
                           Utility.CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), _
                           oBoxInfo.GenFormatAutoCnv)

                    myLogger.XmlLog("CreatePublicBox_In", sReq)
                    sRes = Me.m_Req.Request("AppReqCreateUserBox", nTmp, nServerIndex, sReq)
                    myLogger.XmlLog("CreatePublicBox_Out", sRes)
                    Me.m_Response = sRes
                    ' Only the acknowledged path changes the entry; on failure its BoxID is left
                    ' as it was before the call.
                    If Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then
                        'ボックスIDを取得する。
                        sBoxID = Utility.CMessageUtility.ExtractBoxID(sRes, Me.m_MessageNamespace)
                        oBoxInfo.BoxID = sBoxID
                        log("CreatePublicBox", True, oBoxInfo.ComInf.BoxName)
                    Else
                        '================================================================
                        ' Start: error check
                        '================================================================
                        Try
                            ' Same guarded fault parse as in CreatePrivateBox, so a parse failure
                            ' still ends in the logged False return rather than the outer Catch.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch exF1 As Exception
                        End Try
                        Dim ErrorDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, oBoxInfo.ComInf.BoxName)

                        _ReturnValue = False
                        ' Stops at the first failing box; later entries are never sent, and
                        ' earlier ones keep their new IDs.
                        Exit Function
                        '================================================================
                        ' End: error check
                        '================================================================
                    End If

                    ' Same cadence as in CreatePrivateBox: a 500 ms pause after indexes 0, 20, 40
                    ' and so on.
                    If i Mod 20 = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
                ' Reached only if every box was acknowledged or the list was empty.
                _ReturnValue = True
                Return _ReturnValue

            Catch ex As Exception
                ' Logged with "Exception" in place of a box name, so the log does not show which
                ' box failed.
                log("CreatePublicBox", False, "Exception")
                _ReturnValue = False
                Exit Function
            Finally

            End Try
        End Function
        ''' <summary>
        ''' 公開ボックスの作成(2.4パッチ別経路)
        ''' </summary>
        ''' <param name="_UserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As DataObjectV55.Device.Box.CUserBoxList, ByRef _UserBoxId As String) As Boolean
            ' Support checks come before any assignment to _UserBoxId, so an unsupported device
            ' leaves it untouched.
            If Me.isSupportAbbr() = False Then
                Return True
            End If
            If Me.isSupportBox() = False Then
                Return True
            End If

            Const nUserIdx As Integer = 0
            Const nServerIndex As Integer = 1000
            Dim sReq As String
            Dim sRes As String
            Dim nTmp As Integer = 0
            Dim _ReturnValue As Boolean = True
            Dim bInter As Boolean = False
            Dim nCount As Integer = 0
            Dim sBoxID As String
            Dim owner_message As String = Logger.CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            Dim total As String = "/" & CStr(_UserBoxList.Count)
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(owner_message & CStr(i + 1) & total)
                    Dim oBoxInfo As DataObjectV55.Device.Box.CBoxInfo = _UserBoxList.Item(i)

                    sReq = _
                       String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", _
                           Me.m_AuthKey, _
                           Me.m_LockKey, _
                           Utility.CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), _
                           Utility.CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), _
                           oBoxInfo.GenFormatAutoCnv)

                    myLogger.XmlLog("CreatePublicBox_In", sReq)
                    sRes = Me.m_Req.Request("AppReqCreateUserBox", nTmp, nServerIndex, sReq)
                    myLogger.XmlLog("CreatePublicBox_Out", sRes)
                    Me.m_Response = sRes
                    If Utility.CMessageUtility.IsAck(sRes, Me.m_MessageNamespace) Then
                        'ボックスIDを取得する。
                        sBoxID = Utility.CMessageUtility.ExtractBoxID(sRes, Me.m_MessageNamespace)
                        oBoxInfo.BoxID = sBoxID
                        ' Overwritten on each success. For example, with three boxes where the
                        ' third fails, it holds the second box's ID when False is returned.
                        _UserBoxId = sBoxID
                        log("CreatePublicBox", True, oBoxInfo.ComInf.BoxName)
                    Else
                        '================================================================
                        ' Start: error check
                        '================================================================
                        Try
                            Me.m_Fault = Utility.CMessageUtility.GetFault(sRes, Me.m_MessageNamespace)
                            ' Fills the shared error state that callers inspect after a False
                            ' result.
                            Me.GetOpenApiError()
                        Catch exF1 As Exception
                        End Try
                        Dim ErrorDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, oBoxInfo.ComInf.BoxName)

                        _ReturnValue = False
                        Exit Function
                        '================================================================
                        ' End: error check
                        '================================================================
                    End If

                    ' Same 500 ms pause rule as the other create loops.
                    If i Mod 20 = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
                _ReturnValue = True
                Return _ReturnValue

            Catch ex As Exception
                ' _UserBoxId keeps the last ID set before the exception, if there was one.
                log("CreatePublicBox", False, "Exception")
                _ReturnValue = False
                Exit Function
            Finally

            End Try
        End Function

        ''' <summary>
        ''' キーが有効か
        ''' </summary>
        ''' <param name="id"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isGoodId(ByVal id As String) As Boolean
            ' Returns False for Nothing, "" or exactly "0". Anything else, including " " or "00",
            ' counts as good, because the comparisons are exact string matches.
            If id Is Nothing Then
                Return False
            End If
            If "".Equals(id) Then
                Return False
            End If
            ' Only the single character "0" is rejected; this check is what separates an ID check
            ' from the key check below.
            If "0".Equals(id) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' キーが有効か
        ''' </summary>
        ''' <param name="key"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isGoodKey(ByVal key As String) As Boolean
            ' Rejects only Nothing and ""; unlike isGoodId, "0" is accepted as a key.
            If key Is Nothing Then
                Return False
            End If
            If "".Equals(key) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Returns None whenever oDeviceType is None. Otherwise it returns ExtraCardType only when
        ''' oUserDeviceType is ExtraCardType, and None for every other user value.
        ''' </summary>
        Private Function ConvertAuthDataType(ByVal oDeviceType As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Dim retType As DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = _
                DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            'パスワード設定の場合
            If oDeviceType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            End If
            ' The first matching Case wins, so ExtraCardType maps to the same-named member of the
            ' device enum and all other values, including Case Else, end as None.
            Select Case oUserDeviceType
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV55.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case Else
                    retType = DataObjectV55.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            End Select
            ' For example, device ExtraCardType with user ExtraCardType gives ExtraCardType, while
            ' device ExtraCardType with user None gives None.
            Return retType
        End Function

    End Class
End Namespace
