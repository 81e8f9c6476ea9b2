' Creates user boxes on the device one at a time through the OpenAPI AppReqCreateUserBox request,
' in a private form and a public form, and holds a few small checks that other sequence methods
' use. Each create method walks the given CUserBoxList in order and builds the request XML from
' m_AuthKey, m_LockKey and the entry's data. It sends the request through m_Req, logs both
' directions and keeps the raw reply in m_Response. On an Ack it writes the device-assigned BoxID
' back into the entry. The first non-Ack parses m_Fault, calls GetOpenApiError and ends the whole
' run with False, so entries already created stay created. The class holds no other state across
' calls.
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObject

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Key
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Schedule
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.NetworkSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.JobExecution
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Approval
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.DeviceAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.PolicyData
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.OpenAPI.WebBrowser
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.OpenAPIModule
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger

Namespace SdkLibV65.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Registers one private user box per entry in _UserBoxList, owned by that entry's
        ''' CreateInf.UserName. It returns True when every request is acknowledged or the list is
        ''' empty. It returns False at the first rejected request or on any exception. When
        ''' _BoxNameToUserName is True, the box name comes from GetBoxNameToUserName. Otherwise the
        ''' entry's current BoxID is sent as the name.
        ''' </summary>
        Public Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList, _
                                         ByVal _BoxNameToUserName As Boolean) As Boolean


            ' ●ユーザーボックス登録
            If isSupportBox() = False Then
                ' A device without box support counts as success, so callers can run this
                ' unconditionally and continue their sequence.
                Return True
            End If

            ' Both values are passed straight to m_Req.Request as its retry arguments, and this
            ' method does no retrying of its own.
            Const RETRY_TIMES As Integer = 0
            Const RETRY_WAIT_MSEC As Integer = 1000

            Dim ret As Boolean = True
            Dim errflg As Boolean = False
            Dim retry_count As Integer = 0
            Dim oUserBoxInfo As CBoxInfo

            ' The progress text is the resource message followed by "index/total". For example,
            ' the third of ten entries raises "<message>3/10".
            Dim log_msg As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            Dim i_log_msg As String = "/" & _UserBoxList.Count
            Dim BoxID As String

            Try
                ' Entries are sent strictly in list order. An empty list skips the loop and
                ' returns True without contacting the device.
                For i As Integer = 0 To _UserBoxList.Count - 1

                    RaiseEvent NowExcutingStatus(log_msg & (i + 1).ToString & i_log_msg)

                    oUserBoxInfo = _UserBoxList(i)
                    Dim req As String

                    ' The two branches build identical XML except for the Name element. The owner
                    ' name inside UserName is escaped with ToSafeHtml in both branches.
                    If (_BoxNameToUserName) Then

                        ' The box name is derived from the owner's user name rather than read from
                        ' the entry.
                        Dim new_busername As String = GetBoxNameToUserName(oUserBoxInfo.CreateInf.UserName)

                        req = "<AppReqCreateUserBox>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "<LockKey>" & m_LockKey & "</LockKey>" & _
                                       "<OwnerInfo>" & _
                                       "<UserType>" & "User" & "</UserType>" & _
                                       "<UserName>" & CMessageUtility.ToSafeHtml(oUserBoxInfo.CreateInf.UserName) & "</UserName>" & _
                                       "<TrackID>" & "1" & "</TrackID>" & _
                                       "</OwnerInfo>" & _
                                       "<CreateCondition>" & _
                                       "<Auto>" & "true" & "</Auto>" & _
                                       "<OverWrite>" & "false" & "</OverWrite>" & _
                                       "</CreateCondition>" & _
                                       "<BoxInfo>" & _
                                       "<BoxID>" & "1" & "</BoxID>" & _
                                       "<BoxAttribute>" & _
                                       "<Category>" & "Functional" & "</Category>" & _
                                       "<Type>" & "User" & "</Type>" & _
                                       "<Attribute>" & "Private" & "</Attribute>" & _
                                       "</BoxAttribute>" & _
                                       "<Name>" & new_busername & "</Name>" & _
                                       "<SearchKey>" & "Other" & "</SearchKey>" & _
                                       "<WellUse>" & "false" & "</WellUse>" & _
                                       "</BoxInfo>" & _
                                       "</AppReqCreateUserBox>"

                    Else

                        ' The entry's BoxID as it stands before the request is sent as the box
                        ' name. The Ack handling below then replaces that BoxID with the ID the
                        ' device returns.
                        req = "<AppReqCreateUserBox>" & _
                                           "<OperatorInfo>" & _
                                           "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                           "</OperatorInfo>" & _
                                           "<LockKey>" & m_LockKey & "</LockKey>" & _
                                           "<OwnerInfo>" & _
                                           "<UserType>" & "User" & "</UserType>" & _
                                           "<UserName>" & CMessageUtility.ToSafeHtml(oUserBoxInfo.CreateInf.UserName) & "</UserName>" & _
                                           "<TrackID>" & "1" & "</TrackID>" & _
                                           "</OwnerInfo>" & _
                                           "<CreateCondition>" & _
                                           "<Auto>" & "true" & "</Auto>" & _
                                           "<OverWrite>" & "false" & "</OverWrite>" & _
                                           "</CreateCondition>" & _
                                           "<BoxInfo>" & _
                                           "<BoxID>" & "1" & "</BoxID>" & _
                                           "<BoxAttribute>" & _
                                           "<Category>" & "Functional" & "</Category>" & _
                                           "<Type>" & "User" & "</Type>" & _
                                           "<Attribute>" & "Private" & "</Attribute>" & _
                                           "</BoxAttribute>" & _
                                           "<Name>" & oUserBoxInfo.BoxID & "</Name>" & _
                                           "<SearchKey>" & "Other" & "</SearchKey>" & _
                                           "<WellUse>" & "false" & "</WellUse>" & _
                                           "</BoxInfo>" & _
                                           "</AppReqCreateUserBox>"

                    End If

                    ' The request and the reply are both logged, so a failed run can be diagnosed
                    ' from the XML log.
                    myLogger.XmlLog("CreatePrivateBox_In", req)
                    ' The call blocks until the device replies. A transport error is not handled
                    ' here and surfaces as an exception, which the outer Catch turns into False.
                    Dim resp As String = m_Req.Request("AppReqCreateUserBox", RETRY_TIMES, RETRY_WAIT_MSEC, req)
                    myLogger.XmlLog("CreatePrivateBox_Out", resp)
                    ' m_Response keeps only the most recent reply, so after a failure it holds the
                    ' rejecting response.
                    m_Response = resp

                    ' IsAck checks the reply against m_MessageNamespace, which must match the
                    ' device's message namespace.
                    If (CMessageUtility.IsAck(resp, m_MessageNamespace)) Then

                        ' 成功
                        BoxID = CMessageUtility.ExtractBoxID(resp, m_MessageNamespace)
                        ' The caller's CBoxInfo is updated in place, so after the call the list
                        ' carries the device-assigned IDs for every entry that succeeded.
                        oUserBoxInfo.BoxID = BoxID
                        log("CreatePrivateBox", True, oUserBoxInfo.CreateInf.UserName)

                    Else
                        ' 失敗
                        Try
                            ' Parsing errors are swallowed so that a malformed fault reply still
                            ' leads to the failure log and the False return below.
                            m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim strDetail As String = ""

                        If m_Fault IsNot Nothing Then
                            strDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePrivateBox", False, oUserBoxInfo.CreateInf.UserName)

                        ' The loop stops at the first rejection. Earlier entries remain on the
                        ' device and keep their updated BoxID, and later entries are never sent.
                        Return False

                    End If


                    ' The code pauses 500 ms whenever the index is a multiple of 20, which happens
                    ' after the first entry and after every twentieth after it. For 45 entries, it
                    ' pauses after indexes 0, 20 and 40, three times in all.
                    If (i Mod 20) = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If

                Next

                ' This point is reached only when every entry was acknowledged, or when the list
                ' was empty.
                Return True

            Catch ex As Exception
                ' The exception path logs "Exception" instead of a user name, because the failing
                ' entry is not known here.
                log("CreatePrivateBox", False, "Exception")
                Return False
            Finally
                ' This clears only the local reference, and the caller's list entries are
                ' untouched.
                oUserBoxInfo = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Registers one public box per entry, named after its ComInf.BoxName. It follows the same
        ''' loop, pacing and first-failure rules as CreatePrivateBox.
        ''' </summary>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean


            ' ●ユーザーボックス登録
            If isSupportAbbr() = False Then
                ' The device must support both abbreviations and boxes. If either check fails, the
                ' method does nothing and reports success.
                Return True
            End If
            If isSupportBox() = False Then
                Return True
            End If

            Const RETRY_TIMES As Integer = 0
            Const RETRY_WAIT_MSEC As Integer = 1000

            Dim ret As Boolean = True
            Dim errflg As Boolean = False
            Dim retry_count As Integer = 0
            Dim oUserBoxInfo As CBoxInfo

            Dim log_msg As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            Dim i_log_msg As String = "/" & _UserBoxList.Count
            Dim BoxID As String

            Try
                For i As Integer = 0 To _UserBoxList.Count - 1

                    RaiseEvent NowExcutingStatus(log_msg & (i + 1).ToString & i_log_msg)

                    oUserBoxInfo = _UserBoxList(i)
                    Dim req As String

                    ' The escaped BoxName fills both the owner UserName ({2}) and the box Name
                    ' ({3}). GenFormatAutoCnv is inserted through String.Format's default string
                    ' conversion of its value. Escaping happens before formatting, so braces in a
                    ' box name cannot disturb the placeholders.
                    req = String.Format("<AppReqCreateUserBox>" & _
                                           "<OperatorInfo>" & _
                                           "<AuthKey>{0}</AuthKey>" & _
                                           "</OperatorInfo>" & _
                                           "<LockKey>{1}</LockKey>" & _
                                           "<OwnerInfo>" & _
                                           "<UserType>" & "Public" & "</UserType>" & _
                                           "<UserName>{2}</UserName>" & _
                                           "<TrackID>" & "1" & "</TrackID>" & _
                                           "</OwnerInfo>" & _
                                           "<CreateCondition>" & _
                                           "<Auto>" & "true" & "</Auto>" & _
                                           "<OverWrite>" & "false" & "</OverWrite>" & _
                                           "</CreateCondition>" & _
                                           "<BoxInfo>" & _
                                           "<BoxID>" & "1" & "</BoxID>" & _
                                           "<BoxAttribute>" & _
                                           "<Category>" & "Functional" & "</Category>" & _
                                           "<Type>" & "User" & "</Type>" & _
                                           "<Attribute>" & "Public" & "</Attribute>" & _
                                           "</BoxAttribute>" & _
                                           "<Name>{3}</Name>" & _
                                           "<SearchKey>" & "Other" & "</SearchKey>" & _
                                           "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" & _
                                           "</BoxInfo>" & _
                                           "</AppReqCreateUserBox>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           CMessageUtility.ToSafeHtml(oUserBoxInfo.ComInf.BoxName), _
                                           CMessageUtility.ToSafeHtml(oUserBoxInfo.ComInf.BoxName), _
                                           oUserBoxInfo.GenFormatAutoCnv)

                    myLogger.XmlLog("CreatePublicBox_In", req)
                    Dim resp As String = m_Req.Request("AppReqCreateUserBox", RETRY_TIMES, RETRY_WAIT_MSEC, req)
                    myLogger.XmlLog("CreatePublicBox_Out", resp)
                    m_Response = resp

                    ' The Ack path writes the returned BoxID into the entry, as the private
                    ' variant does.
                    If (CMessageUtility.IsAck(resp, m_MessageNamespace)) Then

                        ' 成功
                        BoxID = CMessageUtility.ExtractBoxID(resp, m_MessageNamespace)
                        oUserBoxInfo.BoxID = BoxID
                        log("CreatePublicBox", True, oUserBoxInfo.ComInf.BoxName)

                    Else
                        ' 失敗
                        Try
                            m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim strDetail As String = ""

                        If m_Fault IsNot Nothing Then
                            strDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePublicBox", False, oUserBoxInfo.ComInf.BoxName)

                        ' The first rejected request ends the run. Entries created before it are
                        ' not rolled back.
                        Return False

                    End If


                    ' The pacing is the same as in CreatePrivateBox: a 500 ms pause after index 0
                    ' and after every twentieth index.
                    If (i Mod 20) = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If

                Next

                Return True

            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' This overload does the same as the one above and also reports a created box ID through
        ''' _UserBoxId.
        ''' </summary>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList, ByRef _UserBoxId As String) As Boolean


            ' ●ユーザーボックス登録
            If isSupportAbbr() = False Then
                Return True
            End If
            If isSupportBox() = False Then
                Return True
            End If

            Const RETRY_TIMES As Integer = 0
            Const RETRY_WAIT_MSEC As Integer = 1000

            Dim ret As Boolean = True
            Dim errflg As Boolean = False
            Dim retry_count As Integer = 0
            Dim oUserBoxInfo As CBoxInfo

            Dim log_msg As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            Dim i_log_msg As String = "/" & _UserBoxList.Count
            Dim BoxID As String

            Try
                For i As Integer = 0 To _UserBoxList.Count - 1

                    RaiseEvent NowExcutingStatus(log_msg & (i + 1).ToString & i_log_msg)

                    oUserBoxInfo = _UserBoxList(i)
                    Dim req As String

                    req = String.Format("<AppReqCreateUserBox>" & _
                                           "<OperatorInfo>" & _
                                           "<AuthKey>{0}</AuthKey>" & _
                                           "</OperatorInfo>" & _
                                           "<LockKey>{1}</LockKey>" & _
                                           "<OwnerInfo>" & _
                                           "<UserType>" & "Public" & "</UserType>" & _
                                           "<UserName>{2}</UserName>" & _
                                           "<TrackID>" & "1" & "</TrackID>" & _
                                           "</OwnerInfo>" & _
                                           "<CreateCondition>" & _
                                           "<Auto>" & "true" & "</Auto>" & _
                                           "<OverWrite>" & "false" & "</OverWrite>" & _
                                           "</CreateCondition>" & _
                                           "<BoxInfo>" & _
                                           "<BoxID>" & "1" & "</BoxID>" & _
                                           "<BoxAttribute>" & _
                                           "<Category>" & "Functional" & "</Category>" & _
                                           "<Type>" & "User" & "</Type>" & _
                                           "<Attribute>" & "Public" & "</Attribute>" & _
                                           "</BoxAttribute>" & _
                                           "<Name>{3}</Name>" & _
                                           "<SearchKey>" & "Other" & "</SearchKey>" & _
                                           "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" & _
                                           "</BoxInfo>" & _
                                           "</AppReqCreateUserBox>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           CMessageUtility.ToSafeHtml(oUserBoxInfo.ComInf.BoxName), _
                                           CMessageUtility.ToSafeHtml(oUserBoxInfo.ComInf.BoxName), _
                                           oUserBoxInfo.GenFormatAutoCnv)

                    myLogger.XmlLog("CreatePublicBox_In", req)
                    Dim resp As String = m_Req.Request("AppReqCreateUserBox", RETRY_TIMES, RETRY_WAIT_MSEC, req)
                    myLogger.XmlLog("CreatePublicBox_Out", resp)
                    m_Response = resp

                    If (CMessageUtility.IsAck(resp, m_MessageNamespace)) Then

                        ' 成功
                        BoxID = CMessageUtility.ExtractBoxID(resp, m_MessageNamespace)
                        oUserBoxInfo.BoxID = BoxID
                        ' _UserBoxId is overwritten on every Ack, so after a full run it holds the
                        ' ID of the last entry. If the first request fails or the list is empty,
                        ' the caller's value is left as it was.
                        _UserBoxId = BoxID
                        log("CreatePublicBox", True, oUserBoxInfo.ComInf.BoxName)

                    Else
                        ' 失敗
                        Try
                            m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim strDetail As String = ""

                        If m_Fault IsNot Nothing Then
                            strDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePublicBox", False, oUserBoxInfo.ComInf.BoxName)

                        ' When this returns False, _UserBoxId holds the ID of the last entry that
                        ' succeeded before the failure, if there was one.
                        Return False

                    End If


                    If (i Mod 20) = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If

                Next

                Return True

            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Accepts an ID string only when it is not Nothing, not empty and not exactly "0". A value
        ''' such as "00" or " " passes, because the comparison is exact.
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
        ''' This check is looser than isGoodId: only Nothing and the empty string are rejected, so
        ''' "0" is a valid key.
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


        ''' <summary>
        ''' Maps a user-side auth data type onto the device-side enum. It returns None whenever the
        ''' device type itself is None.
        ''' </summary>
        Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
            Dim enuOut As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None

            ' When the device reports no auth data type, the user's type is ignored.
            If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return CAuthDeviceSetting.AuthDataTypeEnum.None
            End If

            ' Select Case takes the first matching branch, so only ExtraCardType maps to
            ' ExtraCardType. Every other user value, including one not listed, ends as None.
            Select Case oUserDeviceType
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                Case CUserAuthData.AuthDataTypeEnum.None
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
                ' Any value not matched above is also mapped to None, so the function never
                ' returns a type other than None or ExtraCardType.
                Case Else
                    enuOut = CAuthDeviceSetting.AuthDataTypeEnum.None
            End Select

            Return enuOut
        End Function

    End Class

End Namespace
