' Sends box-management requests to a device for a list of user boxes and checks each reply. Each
' request method builds an XML request with String.Format around the shared m_AuthKey and
' m_LockKey, so those fields need their values before any of these methods is called. The request
' is logged through myLogger, sent with m_Req.Request, and the reply is logged and kept in
' m_Response. A reply that IsAck rejects is parsed into m_Fault and recorded by GetOpenApiError,
' and the loop stops there, so changes already made on the device stay. Small helpers test whether
' an ID or key string is set and map a user authentication data type onto the device setting type.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV69.ComSequence
    ''' <summary>
    ''' シーケンスのためのスーパークラス
    ''' </summary>
    Partial Public MustInherit Class CSdkSequence

#Region " member variable "

#End Region

#Region " Event Define "

#End Region

#Region " protected function "

        ''' <summary>
        ''' Idが未設定なのか確認する
        ''' </summary>
        ''' <param name="id">未設定なのか確認したいId</param>
        ''' <returns>True=設定済み/False=未設定</returns>
        ''' <remarks></remarks>
        Protected Function isGoodId(ByVal id As String) As Boolean
            ' Treats Nothing, the empty string and the exact string "0" as unset; any other text
            ' counts as set. For example "00", " 0" and " " all return True.
            Dim ret As Boolean = True

            ' Visual Basic's string "=" treats Nothing and "" as equal, so this test is already
            ' True for both a Nothing and an empty id.
            If (id = Nothing) Then
                ret = False
            ElseIf ("".Equals(id)) Then
                ret = False
            ElseIf ("0".Equals(id)) Then
                ' Only the exact one-character string "0" is rejected here; a zero with leading
                ' zeros or spaces passes as a set id.
                ret = False
            Else
                ret = True
            End If

            Return ret
        End Function

        ''' <summary>
        ''' Keyが未設定なのか確認する
        ''' </summary>
        ''' <param name="key">未設定なのか確認したいKey</param>
        ''' <returns>True=設定済み/False=未設定</returns>
        ''' <remarks></remarks>
        Protected Function isGoodKey(ByVal key As String) As Boolean
            ' Same test as isGoodId except that "0" counts as a set key, so "0" returns True here
            ' but False from isGoodId.
            Dim ret As Boolean = True

            If (key = Nothing) Then
                ret = False
            ElseIf ("".Equals(key)) Then
                ret = False
            Else
                ret = True
            End If

            Return ret
        End Function

#End Region

#Region " private function "

        ''' <summary>
        ''' AuthDataType変換（デバイス設定⇒ユーザー認証情報）
        ''' </summary>
        ''' <param name="oDeviceType">デバイス設定</param>
        ''' <param name="oUserDeviceType">ユーザー認証情報</param>
        ''' <returns>
        ''' null        :入力パラメータが不正
        ''' NoAuthority :他のモードの設定と競合している場合
        ''' それ以外    :成功
        ''' </returns>
        ''' <remarks></remarks>
        Private Function ConvertAuthDataType(ByVal oDeviceType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
            ByVal oUserDeviceType As Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) _
        As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' Maps each CUserAuthData member to the CAuthDeviceSetting member with the same name.
            ' oDeviceType only acts as a gate: when it is None nothing is mapped, and otherwise it
            ' does not affect which value comes back. None is the only failure result, since an
            ' enum return cannot be null.
            Dim ret As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            ' When the device setting is None the user type is never looked at; None comes back
            ' whatever oUserDeviceType holds.
            If (oDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None) Then
                'デバイス設定に不正　我々が不正な支持をしようとしてはならない（呼んではならない）のでNULLが戻ってきた場合の考慮はしない
                Return Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            Else

                'CUserAuthDataからCAuthDeviceSettingへ変換する
                Select Case oUserDeviceType

                    ' A user type of None also gives None, so the caller cannot tell this case
                    ' apart from a device setting of None.
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                        '一般
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                        'SBSアクティブ ディレクトリ（詳細）
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                        'SBS Kerberos
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                        'OpenLDAP（詳細）
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                        'Jupiter
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                        'NTLM
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                        'カードWeb用
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        '本機
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                        'パスワード・ロックアウト
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        '追加(20130723)
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    ' Any user value not listed above gives None, so a new CUserAuthData member is
                    ' only mapped once it has its own Case here.
                    Case Else
                        ret = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                End Select

            End If

            Return ret

        End Function

#End Region

#Region " 中畫面系　非公開 "

        ''' <summary>
        ''' ユーザーボックスのタイプをグループからパブリックへ変換する
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            '初期設定
            Dim retValue As Boolean = True
            ' Visits every box in the list but sends a request only for those whose
            ' BoxAttribute.Attribute is the string "Group". An empty list, or a list with no group
            ' boxes, sends nothing and returns True.
            Dim Req As String
            Dim Res As String

            Dim userinfoNum As Integer = 0
            ' userinfoNum and iWait are passed unchanged to every m_Req.Request call in this
            ' method.
            Dim iWait As Integer = 1000

            Dim NowExcuting As String = _
            CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' The counter uses the item's position in the whole list, not the number of group
            ' boxes. With five boxes where only the second and fourth are groups, progress reads
            ' "2/5" and then "4/5" after the resource message.
            Dim NumOfAll As String = "/" + oUserBoxList.Count.ToString
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim myUserBoxInfo As Device.Box.CBoxInfo = oUserBoxList.Item(i)
                    If myUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then

                        'タイプがグループのとき、グループをパブリックに変更する
                        RaiseEvent NowExcutingStatus(NowExcuting + (i + 1).ToString + NumOfAll)

                        ' The new owner is fixed as Public with ServerIndex 1 and TrackID 1; only
                        ' BoxID changes from one request to the next.
                        Req = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{2}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, myUserBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", Req)

                        Res = m_Req.Request("AppReqChangeUserBoxOwner", userinfoNum, iWait, Req)

                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", Res)
                        ' m_Response is overwritten on each pass, so afterwards it holds the reply
                        ' to the last request sent, including a rejected one.
                        m_Response = Res
                        If CMessageUtility.IsAck(Res, m_MessageNamespace) = False Then
                            ' GetOpenApiError takes no arguments, so m_Fault is assigned first for
                            ' it to record the current reply's fault.
                            m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                            'エラー情報の記録
                            GetOpenApiError()

                            retValue = False
                            log("ChangeBoxTypeToPublic", False, myUserBoxInfo.BoxID, "Public")

                            ' The loop stops at the first rejected box; boxes already switched to
                            ' Public are not changed back, and the rest are not tried.
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, myUserBoxInfo.BoxID, "Public")

                        End If
                    End If

                Next

            Catch ex As Exception
                ' Any exception inside the loop, such as one from the request or the fault
                ' parsing, is reported as False and logged with "Exception" in place of a box ID.
                retValue = False

                log("ChangeBoxTypeToPublic", False, "Exception", "Public")

            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' プライベートユーザーボックス作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePrivateBox(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

            ' When isSupportBox returns False, no request is sent and the result is True, so
            ' callers see an unsupported device as a success.
            If isSupportBox() = False Then
                Return True
            End If

            '初期設定
            Dim retValue As Boolean = True
            Dim retFalgAbbr As Boolean = False
            Dim userTypeCount As Integer = 0 'ユーザー(プライベート・グループ・ユーザー)の個数確認
            Dim Req As String
            Dim Res As String

            Dim userinfoNum As Integer = 0
            Dim iWait As Integer = 1000

            Dim NowExcuting As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            ' Unlike the group-to-public change, every item gets a create request whatever its
            ' attribute, and progress counts every item.
            Dim NumOfAll As String = "/" + _UserBoxList.Count.ToString

            Dim boxID As String
            Dim myUserBoxInfo As Device.Box.CBoxInfo

            Try
                ' Items are created in list order; the first rejection returns False and leaves
                ' earlier boxes created on the device.
                For i As Integer = 0 To _UserBoxList.Count - 1

                    RaiseEvent NowExcutingStatus(NowExcuting + (i + 1).ToString + NumOfAll)

                    myUserBoxInfo = _UserBoxList.Item(i)

                    ' _BoxNameToUserName only chooses the Name element. With it set, the name
                    ' comes from GetBoxNameToUserName applied to the owner's user name; without
                    ' it, the item's current BoxID value is sent as the name.
                    If _BoxNameToUserName Then
                        'alphaあり
                        Dim boxName As String = GetBoxNameToUserName(myUserBoxInfo.CreateInf.UserName)

                        ' The owner is a User whose name is escaped with ToSafeHtml. The box is a
                        ' Private user box with BoxID 1, Auto true and OverWrite false; boxName
                        ' goes in as GetBoxNameToUserName returned it.
                        Req = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>" _
                            , m_AuthKey, m_LockKey _
                            , CMessageUtility.ToSafeHtml(myUserBoxInfo.CreateInf.UserName) _
                            , boxName)
                    Else
                        'alphaなし
                        Req = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>" _
                            , m_AuthKey, m_LockKey _
                            , CMessageUtility.ToSafeHtml(myUserBoxInfo.CreateInf.UserName) _
                            , myUserBoxInfo.BoxID)
                    End If

                    ' Unlike the public-box methods, no field of this request is masked before
                    ' logging.
                    myLogger.XmlLog("CreatePrivateBox_In", Req)

                    Res = m_Req.Request("AppReqCreateUserBox", userinfoNum, iWait, Req)

                    myLogger.XmlLog("CreatePrivateBox_Out", Res)
                    m_Response = Res

                    ' On an acknowledged reply the device-assigned ID is read from the response
                    ' and stored in the item's BoxID, replacing whatever value the request used.
                    If CMessageUtility.IsAck(Res, m_MessageNamespace) = True Then
                        boxID = CMessageUtility.ExtractBoxID(Res, m_MessageNamespace)
                        myUserBoxInfo.BoxID = boxID

                        log("CreatePrivateBox", True, myUserBoxInfo.CreateInf.UserName)

                    Else
                        ' The fault parsing is wrapped separately so that an exception there does
                        ' not skip the failure log below; the method still returns False. If
                        ' GetFault throws, m_Fault keeps whatever it held before.
                        Try
                            m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                            'エラー情報の記録
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        Dim ErrorDetail2 As String = ""

                        ' m_Fault can be Nothing here, so its detail is read only after this
                        ' check.
                        If (m_Fault Is Nothing) = False Then
                            ErrorDetail2 = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePrivateBox", False, myUserBoxInfo.CreateInf.UserName)

                        ' Returns from inside the loop at the first rejected item, so the sleep
                        ' and later items are skipped.
                        Return False

                    End If

                    '20回に1回スレッドスリープ入れる
                    If i Mod 20 = 0 Then
                        ' i Mod 20 is 0 for i = 0, 20, 40, so the thread pauses 500 ms after the
                        ' 1st, 21st, 41st and later successful creates. A list of 45 items pauses
                        ' three times.
                        System.Threading.Thread.Sleep(500)
                    End If
                Next

                Return True

            Catch ex As Exception

                ' No exception leaves this method; the caller only sees False and the "Exception"
                ' log entry.
                log("CreatePrivateBox", False, "Exception")

                'ここではthrowしない
                Return False

            Finally
                ' Runs on every exit path, including the early returns inside the loop.
                myUserBoxInfo = Nothing
            End Try

        End Function

        ''' <summary>
        ''' パブリックユーザーボックス作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList) As Boolean

            ' Both isSupportAbbr and isSupportBox must return True for any request to be sent; if
            ' either is False the method returns True at once.
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportBox() = False Then
                Return True
            End If

            '初期設定
            Dim retValue As Boolean = True
            Dim retFalgAbbr As Boolean = False
            Dim userTypeCount As Integer = 0 'ユーザー(プライベート・グループ・ユーザー)の個数確認
            Dim Req As String
            Dim Res As String

            Dim userinfoNum As Integer = 0
            Dim iWait As Integer = 1000

            Dim NowExcuting As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            Dim NumOfAll As String = "/" + _UserBoxList.Count.ToString

            Dim boxID As String
            Dim myUserBoxInfo As Device.Box.CBoxInfo
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1

                    RaiseEvent NowExcutingStatus(NowExcuting + (i + 1).ToString + NumOfAll)

                    myUserBoxInfo = _UserBoxList.Item(i)

                    ' BoxName fills both the owner UserName and the box Name, each passed through
                    ' ToSafeHtml. Password is escaped with SecurityElement.Escape.
                    Req = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv><SmbEncryption>{5}</SmbEncryption><Password>{6}</Password></BoxInfo></AppReqCreateUserBox>" _
                    , m_AuthKey, m_LockKey _
                    , CMessageUtility.ToSafeHtml(myUserBoxInfo.ComInf.BoxName) _
                    , CMessageUtility.ToSafeHtml(myUserBoxInfo.ComInf.BoxName) _
                    , myUserBoxInfo.GenFormatAutoCnv _
                    , myUserBoxInfo.SmbEncryption _
                    , System.Security.SecurityElement.Escape(myUserBoxInfo.Password))

                    ' The mask works only because this pattern is built from the same escaped Password
                    ' that String.Format put into Req. If the password is ever escaped or
                    ' reformatted in the request, make the same change here, or the plain password
                    ' reaches the log. A Nothing or empty password becomes "<Password></Password>"
                    ' in both places and is still masked.
                    myLogger.XmlLog("CreatePublicBox_In", Req.Replace("<Password>" + System.Security.SecurityElement.Escape(myUserBoxInfo.Password) + "</Password>", "<Password>********</Password>"))

                    ' The unmasked Req is what the device receives; only the logged copy has the
                    ' password replaced.
                    Res = m_Req.Request("AppReqCreateUserBox", userinfoNum, iWait, Req)

                    myLogger.XmlLog("CreatePublicBox_Out", Res)
                    m_Response = Res
                    ' On an acknowledged reply the device-assigned ID replaces the item's BoxID,
                    ' as in CreatePrivateBox.
                    If CMessageUtility.IsAck(Res, m_MessageNamespace) = True Then
                        boxID = CMessageUtility.ExtractBoxID(Res, m_MessageNamespace)
                        myUserBoxInfo.BoxID = boxID

                        log("CreatePublicBox", True, myUserBoxInfo.ComInf.BoxName)

                    Else
                        ' The fault parsing is isolated so that its exception cannot bypass the
                        ' failure log and the False return below.
                        Try
                            m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                            'エラー情報の記録
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        Dim ErrorDetail2 As String = ""

                        If (m_Fault Is Nothing) = False Then
                            ErrorDetail2 = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePublicBox", False, myUserBoxInfo.ComInf.BoxName)

                        ' Stops at the first rejected box, leaving earlier public boxes created.
                        Return False

                    End If

                    '20回に1回スレッドスリープ入れる
                    If i Mod 20 = 0 Then
                        ' Same pacing as CreatePrivateBox: a 500 ms pause after items 0, 20, 40
                        ' and so on.
                        System.Threading.Thread.Sleep(500)
                    End If
                Next

                Return True

            Catch ex As Exception

                ' Exceptions are logged and turned into False rather than rethrown.
                log("CreatePublicBox", False, "Exception")

                'ここではthrowしない
                Return False

            Finally
            End Try

        End Function


        ''' <summary>
        ''' パブリックユーザーボックス作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList, ByRef _UserBoxId As String) As Boolean

            ' Same gate as the other overload: either support check returning False means no
            ' requests and a True result, with _UserBoxId left as the caller passed it.
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportBox() = False Then
                Return True
            End If

            '初期設定
            Dim retValue As Boolean = True
            Dim retFalgAbbr As Boolean = False
            Dim userTypeCount As Integer = 0 'ユーザー(プライベート・グループ・ユーザー)の個数確認
            Dim Req As String
            Dim Res As String

            Dim userinfoNum As Integer = 0
            Dim iWait As Integer = 1000

            Dim NowExcuting As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            Dim NumOfAll As String = "/" + _UserBoxList.Count.ToString

            Dim boxID As String
            Dim myUserBoxInfo As Device.Box.CBoxInfo
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1

                    RaiseEvent NowExcutingStatus(NowExcuting + (i + 1).ToString + NumOfAll)

                    myUserBoxInfo = _UserBoxList.Item(i)

                    ' Same request as the other CreatePublicBox overload. BoxName fills both the
                    ' owner name and the box name, and the password is escaped with
                    ' SecurityElement.Escape.
                    Req = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv><SmbEncryption>{5}</SmbEncryption><Password>{6}</Password></BoxInfo></AppReqCreateUserBox>" _
                    , m_AuthKey, m_LockKey _
                    , CMessageUtility.ToSafeHtml(myUserBoxInfo.ComInf.BoxName) _
                    , CMessageUtility.ToSafeHtml(myUserBoxInfo.ComInf.BoxName) _
                    , myUserBoxInfo.GenFormatAutoCnv _
                    , myUserBoxInfo.SmbEncryption _
                    , System.Security.SecurityElement.Escape(myUserBoxInfo.Password))

                    ' Keep this mask built from the same escaped Password value that String.Format placed
                    ' in Req. Otherwise the pattern stops matching and the real password is
                    ' logged.
                    myLogger.XmlLog("CreatePublicBox_In", Req.Replace("<Password>" + System.Security.SecurityElement.Escape(myUserBoxInfo.Password) + "</Password>", "<Password>********</Password>"))

                    ' Sends the unmasked request; the masked copy above exists only for the log.
                    Res = m_Req.Request("AppReqCreateUserBox", userinfoNum, iWait, Req)

                    myLogger.XmlLog("CreatePublicBox_Out", Res)
                    m_Response = Res
                    If CMessageUtility.IsAck(Res, m_MessageNamespace) = True Then
                        boxID = CMessageUtility.ExtractBoxID(Res, m_MessageNamespace)
                        myUserBoxInfo.BoxID = boxID
                        ' _UserBoxId is overwritten on each success, so after a full run it holds
                        ' the last item's ID. If a later item fails, it keeps the last successful
                        ' ID; if the first fails or the list is empty, it keeps the caller's
                        ' value.
                        _UserBoxId = boxID

                        log("CreatePublicBox", True, myUserBoxInfo.ComInf.BoxName)

                    Else
                        Try
                            ' GetOpenApiError runs after m_Fault is set, and any exception from
                            ' either is swallowed so the failure path below still runs.
                            m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                            'エラー情報の記録
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        Dim ErrorDetail2 As String = ""

                        ' m_Fault may be Nothing if no fault was parsed, so its detail is read
                        ' only when it is set.
                        If (m_Fault Is Nothing) = False Then
                            ErrorDetail2 = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePublicBox", False, myUserBoxInfo.ComInf.BoxName)

                        ' Returns at the first rejection; _UserBoxId then still holds the ID from
                        ' the previous success, if any.
                        Return False

                    End If

                    '20回に1回スレッドスリープ入れる
                    If i Mod 20 = 0 Then
                        ' Pauses 500 ms whenever i is a multiple of 20, starting with the first
                        ' item.
                        System.Threading.Thread.Sleep(500)
                    End If
                Next

                ' Reached only when every item was acknowledged, including an empty list, which
                ' sends nothing.
                Return True

            Catch ex As Exception

                ' An exception anywhere in the loop becomes False; _UserBoxId keeps whatever it
                ' held when the exception occurred.
                log("CreatePublicBox", False, "Exception")

                'ここではthrowしない
                Return False

            Finally
            End Try

        End Function


#End Region

    End Class

End Namespace
