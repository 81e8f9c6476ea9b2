' Creates and re-owns user boxes on a device by building XML request strings, sending them one box
' at a time through m_Req.Request, and logging each request and response. It also holds small
' helpers that check ID and key strings and map user auth data types onto device auth setting
' types. The box methods read the shared fields m_AuthKey and m_LockKey, so those must already
' hold values set elsewhere in the class before any call. Each box method saves every reply in
' m_Response, raises NowExcutingStatus for progress, and on a non-ack reply stores the parsed
' fault in m_Fault and calls GetOpenApiError. Each box method stops at the first rejected box and
' returns False, and changes already made to earlier boxes stay in place.
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Serializer
Imports System.Threading

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Member variables"
    '=== Object ===

    'ログ

#End Region

#Region "User Auth"
    ''' <summary>
    ''' Changes the owner of every box whose attribute is "Group" to the Public user; boxes with any
    ''' other attribute are skipped and raise no progress event. The result is True when every Group
    ''' box was acked, and also when the list is empty or holds no Group box. A rejected request or
    ''' any exception returns False, and boxes after that point are not touched.
    ''' </summary>
    Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim ICount As Integer = 0
        Dim _Timeout As Integer = 1000
        Dim bRet As Boolean = True

        Dim _sResourceText As String
        Dim _BoxList As String

        _sResourceText = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")

        ' Progress suffix of "/" plus the total count, shown after the 1-based index: with 5 boxes
        ' the third gives the message followed by "3/5". The total counts all boxes, including
        ' skipped non-Group ones, so the shown index can jump.
        _BoxList = "/" & oUserBoxList.Count

        Try
            Dim _request As String
            Dim _response As String

            Dim i As Integer

            For i = 0 To oUserBoxList.Count - 1

                Dim BoxList As CBoxInfo
                BoxList = oUserBoxList.Item(i)

                ' Case-sensitive string comparison, so only the exact text "Group" selects a box.
                If BoxList.ComInf.BoxAttribute.Attribute = "Group" Then
                    '表示.
                    RaiseEvent NowExcutingStatus(_sResourceText & (i + 1) & _BoxList)

                    ' The new owner is fixed as the Public user with ServerIndex 1 and TrackID 1;
                    ' only the box ID changes from one request to the next.
                    _request = String.Format("<AppReqChangeUserBoxOwner>" +
                    "<OperatorInfo>" +
                    "<AuthKey>{0}</AuthKey>" +
                    "</OperatorInfo>" +
                    "<LockKey>{1}</LockKey>" +
                    "<NewOwnerInfo>" +
                    "<UserType>Public</UserType>" +
                    "<UserName>Public</UserName>" +
                    "<ServerIndex>1</ServerIndex>" +
                    "<TrackID>1</TrackID>" +
                    "</NewOwnerInfo>" +
                    "<BoxInfo>" +
                    "<BoxID>{2}</BoxID>" +
                    "</BoxInfo>" +
                    "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, BoxList.BoxID)

                    myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", _request)
                    _response = m_Req.Request("AppReqChangeUserBoxOwner", ICount, _Timeout, _request)
                    myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", _response)
                    ' m_Response keeps only the latest reply, so after a failure it holds the
                    ' response for the box that was rejected.
                    m_Response = _response

                    If CMessageUtility.IsAck(_response, m_MessageNamespace) = False Then   'Error
                        m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                        Call GetOpenApiError()
                        bRet = False

                        log("ChangeBoxTypeToPublic", False, BoxList.BoxID, "Public")

                        ' Exit Try leaves both the loop and the Try block, so the remaining boxes
                        ' are not processed and bRet stays False.
                        Exit Try
                    Else
                        log("ChangeBoxTypeToPublic", True, BoxList.BoxID, "Public")

                    End If
                End If
            Next
        Catch ex As Exception
            bRet = False
            ' The log entry carries the literal "Exception" instead of a box ID, because the
            ' failing box is not known here.
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Creates one private user box per list entry, owned by that entry's CreateInf.UserName. When
    ''' box support is off, it returns True without sending anything. On each ack, the ID the device
    ''' reports is written back into the entry's BoxID, so callers can read the new IDs from the
    ''' same list afterward.
    ''' </summary>
    Public Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList, _
                                     ByVal _BoxNameToUserName As Boolean) As Boolean

        If isSupportBox() = False Then
            Return True
        End If

        Dim ICount As Integer = 0
        Dim _Timeout As Integer = 1000
        Dim bRet As Boolean = True
        Dim bShowNowExecuting As Boolean = False
        Dim nIndex As Integer = 0
        Dim BoxList As CBoxInfo
        Dim _sResourceText As String
        Dim _sResourceText2 As String
        Dim _BoxList As String

        _sResourceText = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
        _BoxList = "/" & _UserBoxList.Count

        Try
            Dim _request As String
            Dim _response As String
            Dim i As Integer
            For i = 0 To _UserBoxList.Count - 1

                RaiseEvent NowExcutingStatus(_sResourceText & (i + 1) & _BoxList)

                BoxList = _UserBoxList.Item(i)

                ' The two requests differ only in the Name element. When _BoxNameToUserName is
                ' True, the name comes from GetBoxNameToUserName; otherwise the entry's current
                ' BoxID text is used as the box name.
                If _BoxNameToUserName Then
                    _sResourceText2 = GetBoxNameToUserName(BoxList.CreateInf.UserName)

                    ' The user name is escaped with ToSafeHtml, but the derived name in {3} is
                    ' inserted as returned. The BoxID element is always sent as 1, and the ID used
                    ' afterward is the one extracted from the ack.
                    _request = String.Format("<AppReqCreateUserBox>" +
                                "<OperatorInfo>" +
                                 "<AuthKey>{0}</AuthKey>" +
                                "</OperatorInfo>" +
                                "<LockKey>{1}</LockKey>" +
                                "<OwnerInfo>" +
                                  "<UserType>User</UserType>" +
                                  "<UserName>{2}</UserName>" +
                                  "<TrackID>1</TrackID>" +
                                "</OwnerInfo>" +
                                "<CreateCondition>" +
                                  "<Auto>true</Auto>" +
                                  "<OverWrite>false</OverWrite>" +
                                "</CreateCondition>" +
                                "<BoxInfo>" +
                                  "<BoxID>1</BoxID>" +
                                  "<BoxAttribute>" +
                                     "<Category>Functional</Category>" +
                                     "<Type>User</Type>" +
                                     "<Attribute>Private</Attribute>" +
                                  "</BoxAttribute>" +
                                  "<Name>{3}</Name>" +
                                  "<SearchKey>Other</SearchKey>" +
                                  "<WellUse>false</WellUse>" +
                                "</BoxInfo>" +
                                "</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(BoxList.CreateInf.UserName), _sResourceText2)

                Else
                    ' In this branch BoxList.BoxID is read as the box name before the call. After
                    ' an ack, the same field is overwritten with the device-assigned ID.
                    _request = String.Format("<AppReqCreateUserBox>" +
                                "<OperatorInfo>" +
                                 "<AuthKey>{0}</AuthKey>" +
                                "</OperatorInfo>" +
                                "<LockKey>{1}</LockKey>" +
                                "<OwnerInfo>" +
                                  "<UserType>User</UserType>" +
                                  "<UserName>{2}</UserName>" +
                                  "<TrackID>1</TrackID>" +
                                "</OwnerInfo>" +
                                "<CreateCondition>" +
                                  "<Auto>true</Auto>" +
                                  "<OverWrite>false</OverWrite>" +
                                "</CreateCondition>" +
                                "<BoxInfo>" +
                                  "<BoxID>1</BoxID>" +
                                  "<BoxAttribute>" +
                                     "<Category>Functional</Category>" +
                                     "<Type>User</Type>" +
                                     "<Attribute>Private</Attribute>" +
                                  "</BoxAttribute>" +
                                  "<Name>{3}</Name>" +
                                  "<SearchKey>Other</SearchKey>" +
                                  "<WellUse>false</WellUse>" +
                                "</BoxInfo>" +
                                "</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(BoxList.CreateInf.UserName), BoxList.BoxID)
                End If

                myLogger.XmlLog("CreatePrivateBox_In", _request)
                _response = m_Req.Request("AppReqCreateUserBox", ICount, _Timeout, _request)
                myLogger.XmlLog("CreatePrivateBox_Out", _response)
                m_Response = _response

                Dim BoxId As String
                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    ' ExtractBoxID pulls the assigned ID out of the ack, and that value replaces
                    ' the entry's BoxID.
                    BoxId = CMessageUtility.ExtractBoxID(_response, m_MessageNamespace)
                    BoxList.BoxID = BoxId
                    log("CreatePrivateBox", True, BoxList.CreateInf.UserName)
                Else
                    ' Fault parsing has its own Try, so an unreadable error reply cannot reach the
                    ' outer Catch. That keeps the log entry tied to the user name, not
                    ' "Exception". If GetFault throws, m_Fault keeps whatever value it held
                    ' before.
                    Try
                        m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim Description As String = ""
                    If m_Fault IsNot Nothing Then
                        Description = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("CreatePrivateBox", False, BoxList.CreateInf.UserName)
                    bRet = False
                    ' Stops at the first rejected box and skips the bRet = True after the loop, so
                    ' the method returns False.
                    Exit Try
                End If

                ' Pauses 500 ms after the boxes at indexes 0, 20, 40 and so on. For example, 45
                ' entries cause three pauses, after the 1st, 21st and 41st requests.
                If (i Mod 20) = 0 Then
                    Threading.Thread.Sleep(500)
                End If
            Next
            ' Reached only when every entry was acked, because a rejection leaves through Exit
            ' Try. An empty list also ends here and returns True.
            bRet = True

        Catch ex As Exception
            log("CreatePrivateBox", False, "Exception")
            bRet = False
        Finally
            ' Clears only the local reference; the entries in _UserBoxList keep their updated
            ' BoxID values.
            BoxList = Nothing
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Creates one public user box per entry, named by ComInf.BoxName. It sends nothing and returns
    ''' True unless both isSupportAbbr and isSupportBox return True.
    ''' </summary>
    Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean

        If isSupportAbbr() = False Then
            Return True
        End If

        If isSupportBox() = False Then
            Return True
        End If

        Dim ICount As Integer = 0
        Dim _Timeout As Integer = 1000
        Dim bRet As Boolean = True
        Dim bShowNowExecuting As Boolean = False
        Dim nIndex As Integer = 0

        Dim _sResourceText As String
        Dim _BoxList As String

        _sResourceText = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
        _BoxList = "/" & _UserBoxList.Count

        Try
            Dim _request As String
            Dim _response As String

            Dim i As Integer
            For i = 0 To _UserBoxList.Count - 1

                RaiseEvent NowExcutingStatus(_sResourceText & (i + 1) & _BoxList)

                ' BoxList is implicitly typed from Item(i), so it is the same entry object, and
                ' the BoxID assignment below updates the caller's list.
                Dim BoxList = _UserBoxList.Item(i)
                ' The escaped box name fills both the owner UserName and the box Name.
                ' GenFormatAutoCnv and SmbEncryption are formatted from the entry as they are. The
                ' password is XML-escaped with SecurityElement.Escape so characters such as < and
                ' & do not break the document.
                _request = String.Format("<AppReqCreateUserBox>" +
                                            "<OperatorInfo>" +
                                             "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<LockKey>{1}</LockKey>" +
                                            "<OwnerInfo>" +
                                              "<UserType>Public</UserType>" +
                                              "<UserName>{2}</UserName>" +
                                              "<TrackID>1</TrackID>" +
                                            "</OwnerInfo>" +
                                            "<CreateCondition>" +
                                              "<Auto>true</Auto>" +
                                              "<OverWrite>false</OverWrite>" +
                                            "</CreateCondition>" +
                                            "<BoxInfo>" +
                                              "<BoxID>1</BoxID>" +
                                              "<BoxAttribute>" +
                                                 "<Category>Functional</Category>" +
                                                 "<Type>User</Type>" +
                                                 "<Attribute>Public</Attribute>" +
                                              "</BoxAttribute>" +
                                              "<Name>{3}</Name>" +
                                              "<SearchKey>Other</SearchKey>" +
                                              "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" +
                                            "<SmbEncryption>{5}</SmbEncryption>" +
                                            "<Password>{6}</Password>" +
                                            "</BoxInfo>" +
                                            "</AppReqCreateUserBox>",
                                         m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(BoxList.ComInf.BoxName), CMessageUtility.ToSafeHtml(BoxList.ComInf.BoxName), BoxList.GenFormatAutoCnv, BoxList.SmbEncryption, System.Security.SecurityElement.Escape(BoxList.Password))

                ' The logged copy swaps the password element for ****. The search text is built
                ' with the same Escape call used in the request, so it matches the sent element
                ' exactly. The request actually sent still carries the real password.
                myLogger.XmlLog("CreatePublicBox_In", _request.Replace("<Password>" & System.Security.SecurityElement.Escape(BoxList.Password) & "</Password>", "<Password>****</Password>"))
                _response = m_Req.Request("AppReqCreateUserBox", ICount, _Timeout, _request)
                myLogger.XmlLog("CreatePublicBox_Out", _response)
                m_Response = _response
                Dim BoxId As String
                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    ' The device-assigned ID replaces the entry's BoxID, so the caller sees new
                    ' IDs in the list it passed in.
                    BoxId = CMessageUtility.ExtractBoxID(_response, m_MessageNamespace)
                    BoxList.BoxID = BoxId
                    log("CreatePublicBox", True, BoxList.ComInf.BoxName)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim Description As String = ""
                    If m_Fault IsNot Nothing Then
                        Description = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("CreatePublicBox", False, BoxList.ComInf.BoxName)
                    bRet = False
                    ' The first rejection ends the whole run with False, and later entries are not
                    ' attempted.
                    Exit Try
                End If

                ' Same throttle as the private variant: a 500 ms pause after every twentieth
                ' request, starting with the first.
                If (i Mod 20) = 0 Then
                    Threading.Thread.Sleep(500)
                End If
            Next
            bRet = True

        Catch ex As Exception
            log("CreatePublicBox", False, "Exception")
            bRet = False
        Finally
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Same as the other CreatePublicBox, but it also copies each acked box ID into _UserBoxId.
    ''' With several entries, it ends holding the last successful ID. If the first entry is
    ''' rejected, the caller's value is left unchanged.
    ''' </summary>
    Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList, ByRef _UserBoxId As String) As Boolean

        If isSupportAbbr() = False Then
            Return True
        End If

        If isSupportBox() = False Then
            Return True
        End If

        Dim ICount As Integer = 0
        Dim _Timeout As Integer = 1000
        Dim bRet As Boolean = True
        Dim bShowNowExecuting As Boolean = False
        Dim nIndex As Integer = 0

        Dim _sResourceText As String
        Dim _BoxList As String

        _sResourceText = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
        _BoxList = "/" & _UserBoxList.Count

        Try
            Dim _request As String
            Dim _response As String

            Dim i As Integer
            For i = 0 To _UserBoxList.Count - 1

                RaiseEvent NowExcutingStatus(_sResourceText & (i + 1) & _BoxList)

                Dim BoxList = _UserBoxList.Item(i)
                _request = String.Format("<AppReqCreateUserBox>" +
                                            "<OperatorInfo>" +
                                             "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<LockKey>{1}</LockKey>" +
                                            "<OwnerInfo>" +
                                              "<UserType>Public</UserType>" +
                                              "<UserName>{2}</UserName>" +
                                              "<TrackID>1</TrackID>" +
                                            "</OwnerInfo>" +
                                            "<CreateCondition>" +
                                              "<Auto>true</Auto>" +
                                              "<OverWrite>false</OverWrite>" +
                                            "</CreateCondition>" +
                                            "<BoxInfo>" +
                                              "<BoxID>1</BoxID>" +
                                              "<BoxAttribute>" +
                                                 "<Category>Functional</Category>" +
                                                 "<Type>User</Type>" +
                                                 "<Attribute>Public</Attribute>" +
                                              "</BoxAttribute>" +
                                              "<Name>{3}</Name>" +
                                              "<SearchKey>Other</SearchKey>" +
                                              "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" +
                                            "<SmbEncryption>{5}</SmbEncryption>" +
                                            "<Password>{6}</Password>" +
                                            "</BoxInfo>" +
                                            "</AppReqCreateUserBox>",
                                         m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(BoxList.ComInf.BoxName), CMessageUtility.ToSafeHtml(BoxList.ComInf.BoxName), BoxList.GenFormatAutoCnv, BoxList.SmbEncryption, System.Security.SecurityElement.Escape(BoxList.Password))

                myLogger.XmlLog("CreatePublicBox_In", _request.Replace("<Password>" & System.Security.SecurityElement.Escape(BoxList.Password) & "</Password>", "<Password>****</Password>"))
                _response = m_Req.Request("AppReqCreateUserBox", ICount, _Timeout, _request)
                myLogger.XmlLog("CreatePublicBox_Out", _response)
                m_Response = _response
                Dim BoxId As String
                If CMessageUtility.IsAck(_response, m_MessageNamespace) Then
                    BoxId = CMessageUtility.ExtractBoxID(_response, m_MessageNamespace)
                    BoxList.BoxID = BoxId
                    ' Overwritten on every ack, so only the most recent success survives. For a
                    ' single-entry list, this is that box's new ID.
                    _UserBoxId = BoxId
                    log("CreatePublicBox", True, BoxList.ComInf.BoxName)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(_response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim Description As String = ""
                    If m_Fault IsNot Nothing Then
                        Description = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("CreatePublicBox", False, BoxList.ComInf.BoxName)
                    bRet = False
                    Exit Try
                End If

                If (i Mod 20) = 0 Then
                    Threading.Thread.Sleep(500)
                End If
            Next
            ' Only a full pass with every entry acked returns True, and an empty list also returns
            ' True.
            bRet = True

        Catch ex As Exception
            log("CreatePublicBox", False, "Exception")
            bRet = False
        Finally
        End Try

        Return bRet
    End Function
#End Region

    ''' <summary>
    ''' Treats Nothing, an empty string and the text "0" as invalid IDs; any other string, including
    ''' whitespace, passes.
    ''' </summary>
    Protected Function isGoodId(ByVal id As String) As Boolean
        If id Is Nothing Then Return False
        If "".Equals(id) Then Return False
        If "0".Equals(id) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Looser than isGoodId: only Nothing and an empty string fail, so "0" is accepted as a key.
    ''' </summary>
    Protected Function isGoodKey(ByVal key As String) As Boolean
        If key Is Nothing Then Return False
        If "".Equals(key) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' convert auth data type(UserAuth parameter => permanent)
    ''' </summary>
    ''' <param name="oDeviceType">machine type</param>
    ''' <param name="oUserDeviceType">User type</param>
    Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                         ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
        ' Falls back to None when a value is not matched below.
        Dim oRet As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None

        ' A device setting of None forces None whatever the user type is. Otherwise the device
        ' value plays no further part: with a device type of Mifare and a user type of Hid, the
        ' result is Hid.
        If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
            Return CAuthDeviceSetting.AuthDataTypeEnum.None
        End If

        ' Each user auth type maps to the device enum member of the same name, matched by name,
        ' not by numeric value.
        Select Case oUserDeviceType
            Case CUserAuthData.AuthDataTypeEnum.None
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.None

            Case CUserAuthData.AuthDataTypeEnum.FcfCampus
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

            Case CUserAuthData.AuthDataTypeEnum.FcfGeneral
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

            Case CUserAuthData.AuthDataTypeEnum.Ssfc
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

            Case CUserAuthData.AuthDataTypeEnum.Felica
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.Felica

            Case CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate

            Case CUserAuthData.AuthDataTypeEnum.Mifare
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.Mifare

            Case CUserAuthData.AuthDataTypeEnum.Hid
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.Hid

            Case CUserAuthData.AuthDataTypeEnum.LegicPid
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

            Case CUserAuthData.AuthDataTypeEnum.MifarePid
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

            Case CUserAuthData.AuthDataTypeEnum.HidIClass
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.HidIClass

            Case CUserAuthData.AuthDataTypeEnum.Multiple
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.Multiple

            Case CUserAuthData.AuthDataTypeEnum.Android
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.Android

            Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType

            ' Any user enum value without a same-named case here, including values outside the
            ' enum, becomes None.
            Case Else
                oRet = CAuthDeviceSetting.AuthDataTypeEnum.None

        End Select

        Return oRet

    End Function

End Class
End Namespace
