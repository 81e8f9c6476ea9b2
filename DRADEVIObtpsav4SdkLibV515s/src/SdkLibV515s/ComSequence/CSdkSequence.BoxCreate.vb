' Pushes box creation, user authentication data and user counter clears to a device, sending one
' XML request per item through m_Req.Request and stopping at the first rejected request. Each
' public method walks a collection supplied by the caller and raises NowExcutingStatus with an
' "n/total" progress suffix. It then builds a request that embeds the shared m_AuthKey and
' m_LockKey, logs the request and the reply through myLogger, and keeps the raw reply in
' m_Response. Replies are judged with CMessageUtility.IsAck against m_MessageNamespace. On
' success, results such as new box IDs are written back into the caller's items. On failure,
' m_Fault is filled and GetOpenApiError is called before False is returned. Capability checks such
' as isSupportBox make a method return True without sending anything, so the shared key fields
' need to hold the current session's values before any method that sends is called.
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibBase
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV515s.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Members"

#End Region

#Region "Events"

#End Region


#Region "Methods"

    ''' <summary>
    ''' ユーザボックス作成処理（個人ボックス）
    ''' </summary>
    ''' <param name="_UserBoxList"></param>
    ''' <param name="_BoxNameToUserName">True:ボックス名称とログインネーム同一処理、False:ボックス名称とログインネーム別名処理</param>
    ''' <returns>作成処理結果</returns>
    ''' <remarks></remarks>
    Public Function CreatePrivateBox(ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
        ' When the device does not support boxes the method reports success without sending
        ' anything, so a True result does not prove that any box was created.
        If isSupportBox() = False Then
            Return True
        End If
        Dim bLoopExecute As Boolean = True
        Dim bLoopContinue As Boolean = False
        ' nLoopTimes and nTimeout are handed to m_Req.Request unchanged for every box, as 0 and
        ' 1000.
        Dim nLoopTimes As Integer = 0
        Dim nTimeout As Integer = 1000

        Dim i As Integer
        Dim nSleepCount As Integer = 0
        Dim strBoxInfo As String
        Dim strBoxID As String
        Dim strCreateUserBox As String
        Dim strMessageIndex As String
        ' The progress text is this resource message followed by the 1-based index and "/" plus
        ' the total, e.g. the third of 12 boxes shows the message followed by "3/12".
        strCreateUserBox = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
        strMessageIndex = "/" & _UserBoxList.Count

        Dim oBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBoxInfo
        Try
            ' Boxes are created in list order and the loop ends at the first rejected request.
            ' Boxes created before that one stay on the device and later ones are never attempted.
            ' An empty list sends nothing and returns True.
            For i = 0 To _UserBoxList.Count - 1
                RaiseEvent NowExcutingStatus(strCreateUserBox & CStr(i + 1) & strMessageIndex)
                oBoxInfo = _UserBoxList.Item(i)

                Dim strAppRequest As String
                Dim strAppResponse As String

                '----------------------------------------------------
                ' ユーザボックス作成処理(個人ボックス）
                ' ※ボックス名称にログインネームを適用する指定がある場合、
                '    個人ボックスでないとボックス作成に失敗するため、個人ボックスで作成
                '----------------------------------------------------
                If _BoxNameToUserName = True Then
                    Dim strBoxName As String
                    ' The box name is derived from the owner's login name by GetBoxNameToUserName.
                    ' Per the block comment above, this naming only works for a private box, which
                    ' is what the request asks for.
                    strBoxName = GetBoxNameToUserName(oBoxInfo.CreateInf.UserName)
                    ' The owner name passes through CMessageUtility.ToSafeHtml before it is placed
                    ' in the XML, while the name from GetBoxNameToUserName is inserted exactly as
                    ' returned.
                    strAppRequest = String.Format("<AppReqCreateUserBox>" & _
                                                         "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "<OwnerInfo>" & _
                                                             "<UserType>User</UserType>" & _
                                                             "<UserName>{2}</UserName>" & _
                                                             "<TrackID>1</TrackID>" & _
                                                         "</OwnerInfo>" & _
                                                         "<CreateCondition>" & _
                                                             "<Auto>true</Auto>" & _
                                                             "<OverWrite>false</OverWrite>" & _
                                                         "</CreateCondition>" & _
                                                         "<BoxInfo>" & _
                                                             "<BoxID>1</BoxID>" & _
                                                             "<BoxAttribute>" & _
                                                                 "<Category>Functional</Category>" & _
                                                             "<Type>User</Type>" & _
                                                             "<Attribute>Private</Attribute>" & _
                                                                 "</BoxAttribute>" & _
                                                             "<Name>{3}</Name>" & _
                                                             "<SearchKey>Other</SearchKey>" & _
                                                             "<WellUse>false</WellUse>" & _
                                                         "</BoxInfo>" & _
                                                     "</AppReqCreateUserBox>", _
                                                     m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.CreateInf.UserName), strBoxName)

                Else
                    ' In this branch the Name element receives the item's current BoxID value as
                    ' it stands, without ToSafeHtml. The request itself still asks for BoxID 1
                    ' with Auto set to true, the same as the other branch.
                    strAppRequest = String.Format("<AppReqCreateUserBox>" & _
                                                         "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "<OwnerInfo>" & _
                                                             "<UserType>User</UserType>" & _
                                                             "<UserName>{2}</UserName>" & _
                                                             "<TrackID>1</TrackID>" & _
                                                         "</OwnerInfo>" & _
                                                         "<CreateCondition>" & _
                                                             "<Auto>true</Auto>" & _
                                                             "<OverWrite>false</OverWrite>" & _
                                                         "</CreateCondition>" & _
                                                         "<BoxInfo>" & _
                                                             "<BoxID>1</BoxID>" & _
                                                             "<BoxAttribute>" & _
                                                                 "<Category>Functional</Category>" & _
                                                             "<Type>User</Type>" & _
                                                             "<Attribute>Private</Attribute>" & _
                                                                 "</BoxAttribute>" & _
                                                             "<Name>{3}</Name>" & _
                                                             "<SearchKey>Other</SearchKey>" & _
                                                             "<WellUse>false</WellUse>" & _
                                                         "</BoxInfo>" & _
                                                     "</AppReqCreateUserBox>", _
                                                     m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.CreateInf.UserName), oBoxInfo.BoxID)
                End If
                ' Both the outgoing XML and the reply are logged, so a failed run leaves the exact
                ' exchange for the box that stopped it.
                myLogger.XmlLog("CreatePrivateBox_In", strAppRequest)
                strAppResponse = m_Req.Request("AppReqCreateUserBox", nLoopTimes, nTimeout, strAppRequest)
                myLogger.XmlLog("CreatePrivateBox_Out", strAppResponse)
                ' m_Response holds only the latest reply. After the loop it is the last box's
                ' response, or the rejecting response if the loop stopped early.
                m_Response = strAppResponse

                '----------------------------------------------------
                ' ユーザボックス作成処理(個人ボックス）結果確認
                '----------------------------------------------------
                If CMessageUtility.IsAck(strAppResponse, m_MessageNamespace) = True Then
                    ' The ID extracted from the reply replaces BoxID on the caller's own item, so
                    ' the list passed in carries the device's IDs once the call returns.
                    strBoxID = CMessageUtility.ExtractBoxID(strAppResponse, m_MessageNamespace)
                    oBoxInfo.BoxID = strBoxID
                    log("CreatePrivateBox", True, oBoxInfo.CreateInf.UserName)
                Else
                    ' Fault parsing is wrapped so that an unreadable error reply cannot throw past
                    ' this point. If parsing does throw, m_Fault keeps whatever value it held
                    ' before, and the method still logs and returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(strAppResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim strErrorMessage As String = ""
                    If Not m_Fault Is Nothing Then
                        strErrorMessage = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("CreatePrivateBox", False, oBoxInfo.CreateInf.UserName)
                    Return False
                End If

                'sleep処理
                If (i Mod 20) = 0 Then
                    ' A 500 ms pause follows the boxes at i = 0, 20, 40 and so on, which includes
                    ' the very first one. For example, 45 boxes add three pauses, 1.5 seconds in
                    ' total.
                    System.Threading.Thread.Sleep(500)
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any exception, including one raised while building a request or reading an item,
            ' ends the whole run with False. Boxes already created are left in place.
            log("CreatePrivateBox", False, "Exception")
            Return False
        Finally
            oBoxInfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' ユーザボックス作成処理（共有ボックス）
    ''' </summary>
    ''' <param name="_UserBoxList"></param>
    ''' <returns>作成処理結果</returns>
    ''' <remarks></remarks>
    Public Function CreatePublicBox(ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CUserBoxList) As Boolean
        ' Both isSupportAbbr and isSupportBox must pass. If either one fails, the method returns
        ' True without sending any request.
        If isSupportAbbr() = False Then
            Return True
        End If

        If isSupportBox() = False Then
            Return True
        End If
        Dim bLoopExecute As Boolean = True
        Dim bLoopContinue As Boolean = False
        Dim nLoopTimes As Integer = 0
        Dim nTimeout As Integer = 1000

        Dim i As Integer
        Dim nSleepCount As Integer = 0
        Dim strBoxInfo As String
        Dim strBoxID As String
        Dim strCreateUserBox As String
        Dim strMessageIndex As String
        ' Same progress format as the private version but with its own resource message, e.g.
        ' "1/5" to "5/5" for five boxes.
        strCreateUserBox = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
        strMessageIndex = "/" & _UserBoxList.Count

        Dim oBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBoxInfo
        Try
            ' Same order and stop-at-first-failure rule as CreatePrivateBox, with the same 500 ms
            ' pause every 20 boxes.
            For i = 0 To _UserBoxList.Count - 1
                RaiseEvent NowExcutingStatus(strCreateUserBox & CStr(i + 1) & strMessageIndex)
                oBoxInfo = _UserBoxList.Item(i)

                Dim strAppRequest As String
                Dim strAppResponse As String

                '----------------------------------------------------
                ' ユーザボックス作成処理(共有ボックス）
                '----------------------------------------------------
                strAppRequest = String.Format("<AppReqCreateUserBox>" & _
                                                     "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "<OwnerInfo>" & _
                                                         "<UserType>Public</UserType>" & _
                                                         "<UserName>{2}</UserName>" & _
                                                         "<TrackID>1</TrackID>" & _
                                                     "</OwnerInfo>" & _
                                                     "<CreateCondition>" & _
                                                         "<Auto>true</Auto>" & _
                                                         "<OverWrite>false</OverWrite>" & _
                                                     "</CreateCondition>" & _
                                                     "<BoxInfo>" & _
                                                         "<BoxID>1</BoxID>" & _
                                                         "<BoxAttribute>" & _
                                                             "<Category>Functional</Category>" & _
                                                         "<Type>User</Type>" & _
                                                         "<Attribute>Public</Attribute>" & _
                                                             "</BoxAttribute>" & _
                                                         "<Name>{3}</Name>" & _
                                                         "<SearchKey>Other</SearchKey>" & _
                                                     "</BoxInfo>" & _
                                                 "</AppReqCreateUserBox>", _
                                                 m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName))

                myLogger.XmlLog("CreatePublicBox_In", strAppRequest)
                ' The same operation name, AppReqCreateUserBox, and the same 0 and 1000 arguments
                ' are used as for private boxes; only the XML body differs.
                strAppResponse = m_Req.Request("AppReqCreateUserBox", nLoopTimes, nTimeout, strAppRequest)
                myLogger.XmlLog("CreatePublicBox_Out", strAppResponse)
                m_Response = strAppResponse

                '----------------------------------------------------
                ' ユーザボックス作成処理(共有ボックス）結果確認
                '----------------------------------------------------
                If CMessageUtility.IsAck(strAppResponse, m_MessageNamespace) = True Then
                    ' As with private boxes, the device's ID is written back into the caller's
                    ' item.
                    strBoxID = CMessageUtility.ExtractBoxID(strAppResponse, m_MessageNamespace)
                    oBoxInfo.BoxID = strBoxID
                    ' Success and failure are logged under oBoxInfo.Name, while the value sent to
                    ' the device was ComInf.BoxName.
                    log("CreatePublicBox", True, oBoxInfo.Name)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(strAppResponse, m_MessageNamespace)
                        ' Guarded the same way as in CreatePrivateBox, so a reply whose fault
                        ' cannot be parsed still ends in a logged False.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim strErrorMessage As String = ""
                    If Not m_Fault Is Nothing Then
                        strErrorMessage = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("CreatePublicBox", False, oBoxInfo.Name)
                    Return False
                End If
                'sleep処理
                If (i Mod 20) = 0 Then
                    ' Same pacing as the private loop: a pause after boxes 1, 21, 41 and so on.
                    System.Threading.Thread.Sleep(500)
                End If
            Next
            Return True
        Catch ex As Exception
            ' An exception ends the run with False, and boxes created before it remain on the
            ' device.
            log("CreatePublicBox", False, "Exception")
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' validator
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function isGoodId(ByVal id As String) As Boolean
        ' Rejects Nothing, the empty string and the literal "0". Anything else counts as a usable
        ' ID, including "00" or a single space.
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
    ''' validator
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function isGoodKey(ByVal key As String) As Boolean
        ' Same checks as isGoodId but without the "0" rule, so a key of "0" is accepted.
        If key Is Nothing Then
            Return False
        End If
        If "".Equals(key) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' User認証情報の認証方式の種類をセット時用の認証方式にコンバートする
    ''' デバイス設定が生体認証だった場合、戻り値は必ず生体認証にする
    ''' </summary>
    ''' <param name="oDeviceType"></param>
    ''' <param name="oUserDeviceType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertAuthDataType(ByVal oDeviceType As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                         ByVal oUserDeviceType As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        ' Starts as None, which is what comes back when the user's type matches none of the cases
        ' below.
        Dim oRet As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = _
            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

        '//デバイス設定が生体認証だった場合、戻り値は必ず生体認証にする
        If oDeviceType = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            ' A biometric device setting overrides whatever the user record holds, e.g. a Felica
            ' user on a biometric device is converted to Biometric.
            Return DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
        End If

        ' Each user type maps to the device enum member with the same name. The two enums are
        ' separate types, so the mapping is spelled out case by case.
        Select Case oUserDeviceType
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
            Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                oRet = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
        End Select

        Return oRet

    End Function

    ''' <summary>
    ''' User認証情報をセットする
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザ認証情報コレクション</param>
    ''' <returns>ユーザ認証情報セット処理結果</returns>
    ''' <remarks></remarks>
    Public Function WriteUserAuthData(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection) As Boolean
        ' If either the user feature or the auth-device feature is unsupported, the method returns
        ' True without writing anything.
        If isSupportUser() = False Then
            Return True
        End If

        If isSupportAuthDevice() = False Then
            Return True
        End If
        '//デバイスの設定方法を確認
        Dim oAuthDataType As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim nTimeOut As Integer = 1000
        Dim nLoopTimes As Integer = 0

        Dim i As Integer
        Dim strAuthKey As String

        Dim bOutputNewAuthData As Boolean = False
        Dim nOutputAuthDataBlockSize As Integer = 100

        Dim nSuccessCount As Integer

        Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo
        Dim strAttachFile As String = Nothing
        Dim strCardType As String = ""
        Dim nDataSize As Integer
        Dim strBioAuthType As String
        nSuccessCount = 0
        Dim strUserDataArea As String
        Dim nUserAuthDataSize As Integer

        Dim strUserAuth As String
        Dim strAppResponse As String
        Dim strUserInfoIndex As String
        Dim strSetAuthData As String
        strSetAuthData = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        strUserInfoIndex = "/" & _UserInfoCollection.Count
        ' "Au102" is the BiometricAuthDeviceType sent until a biometric user assigns
        ' strBioAuthType. After that, later users, card users included, carry the last value
        ' returned by GetBioAuthType.
        strBioAuthType = "Au102"

        Try
            ' Users are processed in collection order. Users with no writable type or no data are
            ' skipped, and the first rejected request ends the run with False.
            For i = 0 To _UserInfoCollection.Count - 1
                oUserInfo = _UserInfoCollection.Item(i)

                'デバイスに設定すべきデータ種別を算出
                strAuthKey = ""
                ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                oAuthDataType = ConvertAuthDataType(GetAuthDataType(), oUserInfo.UserAuthData.AuthDataType)

                ' The converted type selects the DeviceAuthMethod value, the CardType and the data
                ' size. Most card types use 16, while FcfGeneral, FcfCampus and Ssfc use 272. A
                ' None result matches no case and leaves strAuthKey empty.
                Select Case oAuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        strAuthKey = "BiometricAuth"
                        strCardType = ""
                        strBioAuthType = GetBioAuthType(nDataSize)
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        strAuthKey = "CardAuth"
                        strCardType = "Felica"
                        nDataSize = 16
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        strAuthKey = "CardAuth"
                        strCardType = "Mifare"
                        nDataSize = 16
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        strAuthKey = "CardAuth"
                        strCardType = "Hid"
                        nDataSize = 16
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        strAuthKey = "CardAuth"
                        strCardType = "FcfGeneral"
                        nDataSize = 272
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        strAuthKey = "CardAuth"
                        strCardType = "FcfCampus"
                        nDataSize = 272
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        strAuthKey = "CardAuth"
                        strCardType = "Ssfc"
                        nDataSize = 272
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        strAuthKey = "CardAuth"
                        strCardType = "LegicPid"
                        nDataSize = 16
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        strAuthKey = "CardAuth"
                        strCardType = "MifarePid"
                        nDataSize = 16
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        strAuthKey = "CardAuth"
                        strCardType = "HidIClass"
                        nDataSize = 16
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        strAuthKey = "CardAuth"
                        strCardType = "FelicaPrivate"
                        nDataSize = 16
                End Select

                'デバイスに書き込む種別の認証情報がない場合
                If strAuthKey.Equals("") = True Then
                    Continue For
                End If
                'データがない場合はSetを発行しない
                If oUserInfo.UserAuthData.AuthData Is Nothing OrElse oUserInfo.UserAuthData.AuthData.Length <= 0 Then
                    If oUserInfo.UserAuthData.AuthData2 Is Nothing OrElse oUserInfo.UserAuthData.AuthData2.Length <= 0 Then
                        Continue For
                    End If
                End If

                ' Progress is raised only for users that will actually be sent, but it uses their
                ' position in the whole collection, so the shown numbers can jump, e.g. from 2/10
                ' to 5/10.
                RaiseEvent NowExcutingStatus(strSetAuthData & CStr(i + 1) & strUserInfoIndex)

                ' Each request gets its own temporary attachment in m_DataFolder, named after the
                ' user's AuthNo plus a random number from m_rnd, so two users with the same AuthNo
                ' get different files.
                strAttachFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", _UserInfoCollection.Item(i).AuthUserSetting.AuthNo, m_rnd.Next())

                'Areaの値が来ているものだけAuthDataとして出力する
                If oUserInfo.UserAuthData.AuthDataArea.Equals("FirstArea") = True Then
                    '//データが足りない場合は後ろを"F"で補うことにする
                    oUserInfo.UserAuthData.AuthData = oUserInfo.UserAuthData.AuthData.PadRight(nDataSize * 2, "F"c)
                    ' AuthData has just been padded on the right with 'F' to nDataSize*2
                    ' characters and stored back into the user record. For a 16-size card, "1A2B"
                    ' becomes "1A2B" plus 28 'F's. Data already that long is left as is.
                    CMessageUtility.MakeAttachDataFile(strAttachFile, oUserInfo.UserAuthData.AuthData, nDataSize)
                ElseIf oUserInfo.UserAuthData.AuthDataArea.Equals("SecondArea") = True Then
                    ' SecondArea does the same with AuthData2. An AuthDataArea that is neither
                    ' value creates no attachment file in this method.
                    oUserInfo.UserAuthData.AuthData2 = oUserInfo.UserAuthData.AuthData2.PadRight(nDataSize * 2, "F"c)
                    CMessageUtility.MakeAttachDataFile(strAttachFile, oUserInfo.UserAuthData.AuthData2, nDataSize)
                End If


                ' The request echoes AuthDataArea exactly as stored and declares nDataSize as
                ' AuthDataSize. The BiometricAuthDeviceType element is filled for every user, card
                ' users included.
                strUserAuth = String.Format("<AppReqSetUserAuthData>" & _
                                            "<OperatorInfo>" & _
                                            "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "<AuthNo>{2}</AuthNo>" & _
                                            "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                            "<CardType>{4}</CardType>" & _
                                            "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" & _
                                            "<AuthDataArea>{6}</AuthDataArea>" & _
                                            "<AuthDataSize>{7}</AuthDataSize>" & _
                                            "</AppReqSetUserAuthData>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo, _
                                        strAuthKey, _
                                        strCardType, _
                                        strBioAuthType, _
                                        oUserInfo.UserAuthData.AuthDataArea, _
                                        nDataSize)


                '//生体型の場合は<CardType></CardType>という余計なものが入るので追加で消す
                If oAuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                    ' For biometric users strCardType is empty, so the formatted request contains
                    ' an empty CardType element, which is stripped here.
                    strUserAuth = strUserAuth.Replace("<CardType></CardType>", "")
                End If

                ' Set to True before every send and passed to m_Req.Request together with the
                ' attachment path.
                bOutputNewAuthData = True

                myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", strUserAuth)
                strAppResponse = m_Req.Request("AppReqSetUserAuthData", nLoopTimes, nTimeOut, strUserAuth, strAttachFile, bOutputNewAuthData)
                myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", strAppResponse)
                m_Response = strAppResponse
                ' The attachment path is logged after the exchange, so a failing user's temporary
                ' file name appears in the log even though the file is removed next.
                myLogger.log(strAttachFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")

                Try
                    ' The temporary file is removed right after the reply arrives and before the
                    ' reply is judged. Delete errors are swallowed so they cannot change the
                    ' outcome for this user.
                    If IO.File.Exists(strAttachFile) Then
                        IO.File.Delete(strAttachFile)
                    End If
                Catch ex As Exception
                End Try

                '//成功した場合はカウントアップ
                If CMessageUtility.IsAck(strAppResponse, m_MessageNamespace) = True Then
                    ' nSuccessCount counts accepted users, but the method only returns True or
                    ' False.
                    nSuccessCount += 1
                    'ユーザー認証 登録処理  (UID:{0})
                    log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                Else
                    ' Guarded like the box methods, so a reply whose fault cannot be parsed still
                    ' reaches the logged False below.
                    Try
                        m_Fault = CMessageUtility.GetFault(strAppResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim strErrorMessage As String = ""
                    If Not m_Fault Is Nothing Then
                        strErrorMessage = m_Fault.detail.Result.ErrorDetails
                    End If
                    'ユーザー認証 登録処理(UID:{0})
                    log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    ' Returns on the first rejected user, and users already written keep their new
                    ' data on the device.
                    Return False


                End If

            Next i
            Return True
        Catch ex As Exception
            ' On an exception the current user's temporary file is removed as well. Files for
            ' users already sent were deleted inside the loop.
            Try
                If System.IO.File.Exists(strAttachFile) Then
                    System.IO.File.Delete(strAttachFile)
                End If
            Catch
            End Try
            log("SetUserAuthData", False, "Exception")
            Return False
        Finally
            oUserInfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' ユーザーカウンタのクリア指定のあるユーザーのカウンタをクリアする
    ''' </summary>
    ''' <param name="_UserInfoCollection">クリア対象のユーザー情報コレクション</param>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Public Function ClearUserCounter(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection) As Boolean
        ' Nothing or an empty collection counts as success with no requests. Unlike the other
        ' methods here, there is no capability check before sending.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If
        Dim bLoopExecute As Boolean = False
        Dim bLoopContinue As Boolean = True
        Dim nLoopTimes As Integer = 0
        Dim nTimeout As Integer = 1000

        Dim i As Integer

        Dim nSuccessCount As Integer

        Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo
        nSuccessCount = 0

        Dim strAppRequest As String
        Dim Response As String
        Dim strClearAuth As String

        Dim strClearAuthCounter As String
        Dim strMessageIndex As String
        strClearAuthCounter = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
        strMessageIndex = "/" & _UserInfoCollection.Count
        Try
            ' Only users whose IsExecuteCounterClear is True get a request. Progress uses the
            ' index in the whole collection, so a run can show 2/10 and then 7/10.
            For i = 0 To _UserInfoCollection.Count - 1
                '「ユーザーカウンタクリア: 対象ユーザー」がtrueのレコード
                If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                    oUserInfo = _UserInfoCollection.Item(i)
                    RaiseEvent NowExcutingStatus(strClearAuthCounter & CStr(i + 1) & strMessageIndex)
                    ' AllItem set to false together with a single AuthNo limits the clear to this
                    ' user's counter.
                    strAppRequest = String.Format("<AppReqClearAuthCounter>" & _
                                                    "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<UserType>User</UserType>" & _
                                                    "<LockKey>{1}</LockKey>" & _
                                                    "<AllItem>false</AllItem>" & _
                                                    "<AuthNo>{2}</AuthNo>" & _
                                                    "</AppReqClearAuthCounter>", _
                                                  m_AuthKey, _
                                                  m_LockKey, _
                                                    oUserInfo.AuthUserSetting.AuthNo)

                    myLogger.XmlLog("ClearUserCounter_In", strAppRequest)
                    Response = m_Req.Request("AppReqClearAuthCounter", nLoopTimes, nTimeout, strAppRequest)
                    myLogger.XmlLog("ClearUserCounter_Out", Response)
                    m_Response = Response
                    '//成功した場合はカウントアップ
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        nSuccessCount += 1
                        log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Else
                        ' Here GetFault and GetOpenApiError are not guarded. If either one throws,
                        ' the outer Catch logs "Exception" instead of the user name, and the
                        ' result is still False.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        ' The first rejected clear ends the run, and counters already cleared stay
                        ' cleared.
                        Return False

                    End If

                End If
            Next
            Return True
        Catch ex As Exception
            ' Any exception, including one from reading a user item, ends the run with False.
            log("ClearUserCounter", False, "Exception")
            Return False
        Finally
        End Try

    End Function

#End Region

End Class

End Namespace
