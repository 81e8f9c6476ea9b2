Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports ICSharpCode.SharpZipLib.Zip
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppResult
Imports DRADEVIO.bt.psa.v4.Data.SDK
Imports DRADEVIO.bt.psa.v4.Utility

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Power
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Scanner
Imports DRADEVIO.bt.psa.v4.OpenApiClientV40
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Common.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.OpenApiClientV40.Logger
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Power
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Scanner
Imports DRADEVIO.bt.psa.v4.OpenApiClientV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Common.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.OpenApiClientV40.Logger
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region " 共通データ定義 "

#End Region

        ''' <summary>
        ''' ログ出力用に管理者キーを伏せる
        ''' </summary>
        ''' <param name="xmlString">リクエスト文字列</param>
        ''' <returns>管理者キーを伏せた文字列</returns>
        ''' <remarks></remarks>
        Private Function MaskAuthKeyForLog(ByVal xmlString As String) As String
            ' With no key there is nothing to hide, and a Nothing input is returned as is instead
            ' of throwing.
            If String.IsNullOrEmpty(xmlString) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return xmlString
            End If
            ' Only the exact text "<AuthKey>" & m_AuthKey & "</AuthKey>" is masked. This matches
            ' because every request here formats the key unescaped between these tags; escaping
            ' the key or renaming the tag would leave it readable in the log. Replies are logged
            ' without this mask.
            Return xmlString.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>")
        End Function

        ''' <summary>
        ''' Removes the first element named by deleteTag, with its content and closing tag. The
        ''' closing tag is made by inserting "/" after the first character, so deleteTag must start
        ''' with "&lt;" by then. An empty xmlString throws in Substring.
        ''' </summary>
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim startIndex As Integer = 0
            Dim endIndex As Integer = 0
            Dim s As String = ""

            '1文字目が<でない場合は<>文字列を作成
            If xmlString.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            '<>文字列のindexを取得
            startIndex = xmlString.IndexOf(deleteTag)

            '</>文字列を作成
            s = deleteTag
            ' "/" goes at index 1, right after "<": "<Name>" gives "</Name>". A tag with
            ' attributes would not give a matching closing tag.
            s = s.Insert(1, "/")

            '</>文字列のindexが含まれたindexを取得
            endIndex = xmlString.IndexOf(s) + s.Length

            ' If either tag is not found, IndexOf returns -1 and Remove throws
            ' ArgumentOutOfRangeException. Only the first occurrence is removed.
            xmlString = xmlString.Remove(startIndex, endIndex - startIndex)

            Return xmlString

        End Function

        ''' <summary>
        ''' 未認証ユーザーの有無
        ''' </summary>
        ''' <param name="target">対象の認証設定</param>
        ''' <returns>true:有,false：無</returns>
        ''' <remarks></remarks>
        Protected Function isPublicOn(ByVal target As CAuthSetting) As Boolean
            ' Public users count only when user authentication is on; in track-only modes this
            ' returns False whatever PublicUser holds.
            If Not isUserAuthOn(target) Then
                Return False
            End If

            ' Nothing and empty both read as off, which keeps them out of Convert.ToBoolean below.
            If target.AuthMode.PublicUser Is Nothing OrElse target.AuthMode.PublicUser.Equals("") Then
                Return False
            End If

            ' Convert.ToBoolean accepts only "True" or "False" in any case, with surrounding
            ' spaces allowed; other text such as "1" or "on" throws FormatException to the caller.
            If Convert.ToBoolean(target.AuthMode.PublicUser) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' True for User and UserAndTrack. UserAndTrack also counts in isTrackManagementOn, so both
        ''' checks can be true at once.
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As CAuthSetting) As Boolean
            'ユーザー認証
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            End If
            'ユーザー認証
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' TrackBinding, UserAndTrackBinding and UserAndTrack count as track management; every
        ''' other mode gives False.
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            End If

            '暫定対応（ZMS単体で扱わない）
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If

            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ユーザーボックスのタイプをすべてグループからパブリックに変換する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim result As Boolean

            result = True

            Try
                Dim reqBoxTypeStr As String
                Dim resBoxTypeStr As String

                For bi As Integer = 0 To oUserBoxList.Count - 1
                    With oUserBoxList(bi)
                        ' Only boxes whose attribute is exactly "Group" are converted; the
                        ' comparison is case-sensitive, and all other boxes are left alone.
                        If .ComInf.BoxAttribute.Attribute <> "Group" Then
                            Continue For
                        End If

                        ' One request per box; the new owner is always the fixed Public user with
                        ' ServerIndex 1 and TrackID 1.
                        reqBoxTypeStr = _
                "<AppReqChangeUserBoxOwner>" & _
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo>" & _
                "<BoxInfo><BoxID>{2}</BoxID></BoxInfo>" & _
                "</AppReqChangeUserBoxOwner>"
                        reqBoxTypeStr = String.Format(reqBoxTypeStr, m_AuthKey, m_LockKey, .BoxID)

                        ' ログ出力
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", MaskAuthKeyForLog(reqBoxTypeStr))

                        ' リクエストの発行
                        resBoxTypeStr = m_Req.Request("AppReqChangeUserBoxOwner", retryCount, retryInterval, reqBoxTypeStr)

                        ' ログ出力
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", resBoxTypeStr)

                        ' m_Response keeps only the latest reply; after a loop it holds the reply
                        ' to the last request sent.
                        m_Response = resBoxTypeStr
                        If Not CMessageUtility.IsAck(resBoxTypeStr, m_MessageNamespace) Then
                            '失敗
                            m_Fault = CMessageUtility.GetFault(resBoxTypeStr, m_MessageNamespace)

                            'm_openAPIError設定
                            GetOpenApiError()
                            result = False
                            log("ChangeBoxTypeToPublic", False, .BoxID, "Public")
                            ' Stops at the first refused box. Boxes already converted stay public
                            ' and are not undone. An empty list returns True.
                            GoTo Exit_Function
                        Else
                            log("ChangeBoxTypeToPublic", True, .BoxID, "Public")
                        End If
                    End With
                Next

            Catch ex As Exception
                result = False
                ' An exception is logged without the box ID, so the log does not show which box
                ' was in progress.
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")

            End Try
Exit_Function:

            Return result

        End Function

        ''' <summary>
        ''' プライベートボックスの作成
        ''' </summary>
        ''' <param name="_UserBoxList">作成するプライベートボックスリスト</param>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Public Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList) As Boolean

            'AR-DP/Finisher がボックスをサポートしていない場合、処理終了
            If Not isSupportBox() Then
                ' Without box support nothing is created and True is returned, so a caller cannot
                ' tell a skip from success.
                Return True
            End If

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim result As Boolean = True
            Dim overallResult As Boolean = False
            Dim appIndex As Integer = 0
            Dim oBinder As CBoxInfo

            Try
                For idx As Integer = 0 To _UserBoxList.Count - 1
                    oBinder = _UserBoxList.Item(idx)

                    ' BoxID 1 is sent in every request; the ID kept afterwards is the one read
                    ' back from the reply.
                    Dim appName As String = "<AppReqCreateUserBox>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></OwnerInfo>" & _
                        "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                        "<BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey></BoxInfo>" & _
                        "</AppReqCreateUserBox>"
                    ' The owner is the user's name, escaped for XML; the box Name element receives
                    ' oBinder.BoxID.
                    appName = String.Format(appName, m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBinder.CreateInf.UserName), oBinder.BoxID)

                    ' ログ出力
                    myLogger.XmlLog("CreatePrivateBox_In", MaskAuthKeyForLog(appName))

                    Dim ret As String
                    ' リクエストの発行
                    ret = m_Req.Request("AppReqCreateUserBox", retryCount, retryInterval, appName)

                    ' ログ出力
                    myLogger.XmlLog("CreatePrivateBox_Out", ret)

                    m_Response = ret
                    ' レスポンスチェック
                    If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                        '成功
                        Dim boxID As String = CMessageUtility.ExtractBoxID(ret, m_MessageNamespace)
                        ' Replaces the BoxID that was sent as the name with the ID from the reply,
                        ' so after the call the list holds the device's IDs.
                        oBinder.BoxID = boxID
                        log("CreatePrivateBox", True, oBinder.Name)
                    Else
                        '失敗
                        Try
                            m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)

                            'm_openAPIError設定
                            GetOpenApiError()

                        Catch ex As Exception
                        End Try
                        Dim resultDetail As String = ""
                        If Not m_Fault Is Nothing Then
                            resultDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePrivateBox", False, oBinder.Name)
                        '異常終了
                        overallResult = False
                        ' Stops at the first failure; boxes created before it remain on the
                        ' device.
                        GoTo Exit_Function

                    End If
                    ' Pauses 500 ms after items 0, 20, 40 and so on, including after the very
                    ' first one; 45 boxes give three pauses, 1.5 s in all. A failure jumps out
                    ' before reaching the pause.
                    If idx Mod 20 = 0 Then
                        'スリープ
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
                'すべて成功
                overallResult = True
            Catch ex As Exception
                log("CreatePrivateBox", False, "Exception")
                overallResult = False
            Finally
                oBinder = Nothing
            End Try
Exit_Function:
            Return overallResult
        End Function

        ''' <summary>
        ''' パブリックボックスの作成
        ''' </summary>
        ''' <param name="_UserBoxList">作成するパブリックボックスリスト</param>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean

            '略語キーID=Offの場合、処理スキップ
            If Not isSupportAbbr() Then
                ' The abbreviation check runs before the box check; with it off nothing is created
                ' even when boxes are supported, and True is returned.
                Return True
            End If

            'AR-DP/Finisher がボックスをサポートしていない場合、処理終了
            If Not isSupportBox() Then
                Return True
            End If

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim result As Boolean = True
            Dim overallResult As Boolean = False
            Dim appIndex As Integer = 0

            Try
                For idx As Integer = 0 To _UserBoxList.Count - 1
                    Dim oBinder As CBoxInfo = _UserBoxList.Item(idx)

                    Dim appName As String = "<AppReqCreateUserBox>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></OwnerInfo>" & _
                        "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                        "<BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey></BoxInfo>" & _
                        "</AppReqCreateUserBox>"
                    ' The escaped box name fills both the owner UserName and the box Name.
                    appName = String.Format(appName, m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBinder.ComInf.BoxName), CMessageUtility.ToSafeHtml(oBinder.ComInf.BoxName))

                    ' ログ出力
                    myLogger.XmlLog("CreatePublicBox_In", MaskAuthKeyForLog(appName))

                    Dim ret As String = m_Req.Request("AppReqCreateUserBox", retryCount, retryInterval, appName)
                    ' ログ出力
                    myLogger.XmlLog("CreatePublicBox_Out", ret)

                    m_Response = ret
                    ' レスポンスチェック
                    If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                        '成功
                        Dim boxID As String = CMessageUtility.ExtractBoxID(ret, m_MessageNamespace)
                        oBinder.BoxID = boxID
                        log("CreatePublicBox", True, oBinder.Name)
                    Else
                        '失敗
                        Try
                            ' As in CreatePrivateBox, a failure while reading the fault is
                            ' swallowed so the result is still False.
                            m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)

                            'm_openAPIError設定
                            GetOpenApiError()

                        Catch ex As Exception
                        End Try
                        Dim resultDetail As String = ""
                        If Not m_Fault Is Nothing Then
                            resultDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, oBinder.Name)
                        '異常終了
                        overallResult = False
                        GoTo Exit_Function

                    End If
                    ' Same pacing as CreatePrivateBox: a 500 ms pause after every item whose index
                    ' is a multiple of 20, starting with index 0.
                    If idx Mod 20 = 0 Then
                        'スリープ
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
                'すべて成功
                overallResult = True
            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                overallResult = False
            Finally

            End Try
Exit_Function:
            Return overallResult
        End Function

        ''' <summary>
        ''' Nothing, "" and "0" count as no ID; any other text, blanks included, counts as good.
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
        ''' Only Nothing and "" are rejected; "0" and blanks pass, unlike isGoodId.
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
        ''' ユーザー認証データの書き込み
        ''' </summary>
        ''' <param name="_UserInfoCollection">認証データ</param>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            'ユーザー認証機能未サポートの場合、スキップ
            If Not isSupportUser() Then
                ' Missing user authentication support is logged and reported as success, not as an
                ' error.
                Dim errMsg = "Non Supported:WriteUserAuthData(Local-Auth only)"
                log(errMsg, True)
                Return True
            End If

            'CT設定の確認
            If Not isSupportAuthDevice() Then
                Dim errMsg = "Non Supported:WriteUserAuthData( AuthDeviceSetting only)"
                log(errMsg, True)
                Return True
            End If

            ' The data type is read once and applies to every user in the list.
            Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim result As Boolean = True
            Dim portNo As Integer = 100
            Dim overallResult As Boolean = False
            Dim appIndex As Integer = 0
            Dim auth As CUserInfo
            Dim authDataFilePath As String = Nothing
            Dim cardtype As String = ""
            Dim authSize As Integer
            Dim sucCount As Integer = 0
            Dim authType As String
            Try

                For idx As Integer = 0 To _UserInfoCollection.Count - 1
                    auth = _UserInfoCollection.Item(idx)
                    authType = ""
                    Select Case authDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authType = "BiometricAuth"
                            cardtype = ""
                            ' Sizes here are byte counts times two: biometric 376, Felica, Mifare
                            ' and Hid 16, FcfGeneral, FcfCampus and Ssfc 272. The same value goes
                            ' into AuthDataSize, the attachment call and the padding width, so
                            ' changing it changes all three.
                            authSize = 188 * 2
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FELICA
                            authType = "CardAuth"
                            cardtype = "Felica"
                            authSize = 8 * 2
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                            authType = "CardAuth"
                            cardtype = "Mifare"
                            authSize = 8 * 2
                            Exit Select
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HID
                            authType = "CardAuth"
                            cardtype = "Hid"
                            authSize = 8 * 2
                    End Select

                    ' A user is skipped with no request and no failure when the data type matched
                    ' no case (authType stays empty) or the user has no auth data. A list made
                    ' only of such users still returns True.
                    If Not authType.Equals("") AndAlso Not auth.UserAuthData.AuthData Is Nothing AndAlso auth.UserAuthData.AuthData.Length > 0 Then
                        'アタッチメントの作成
                        auth.UserAuthData.AuthData = auth.UserAuthData.AuthData.PadRight(authSize * 2, "F"c)
                        ' m_rnd must be set before this runs; if it is Nothing this line throws
                        ' and the method returns False through the outer Catch.
                        authDataFilePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", auth.AuthUserSetting.AuthNo, m_rnd.Next())
                        CMessageUtility.MakeAttachDataFile(authDataFilePath, auth.UserAuthData.AuthData, authSize)

                        'リクエスト
                        Dim appName As String = "<AppReqSetUserAuthData>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AuthNo>{2}</AuthNo>" & _
                        "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                        "<CardType>{4}</CardType>" & _
                        "<AuthDataSize>{5}</AuthDataSize>" & _
                        "</AppReqSetUserAuthData>"


                        appName = String.Format(appName, m_AuthKey, m_LockKey, auth.AuthUserSetting.AuthNo, authType, cardtype, authSize)
                        If authDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            ' For biometric data cardtype is empty, so the format leaves an empty
                            ' CardType element, which is removed here so the request has no
                            ' CardType at all. This only matches while the element text stays
                            ' exactly "<CardType></CardType>".
                            appName = appName.Replace("<CardType></CardType>", "")
                        End If

                        Dim ret As String

                        Dim isAttachMode As Boolean = True

                        ' ログ出力
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", MaskAuthKeyForLog(appName))

                        ' リクエストの発行
                        ret = m_Req.Request("AppReqSetUserAuthData", retryCount, retryInterval, appName, authDataFilePath, isAttachMode)

                        ' ログ出力
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", ret)

                        m_Response = ret
                        ' The temporary file is deleted before the reply is checked, whether the
                        ' write succeeded or not. A failed delete is ignored so it cannot turn a
                        ' successful write into a failure.
                        Try
                            If IO.File.Exists(authDataFilePath) Then
                                IO.File.Delete(authDataFilePath)
                            End If
                        Catch ex As Exception
                        End Try

                        If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                            sucCount += 1
                            log("SetUserAuthData", True, _UserInfoCollection.Item(idx).AuthUserSetting.UserName)
                        Else
                            '失敗
                            Dim resultDetail As String = ""
                            Try
                                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)

                                'm_openAPIError設定
                                GetOpenApiError()

                            Catch ex As Exception
                            End Try

                            If Not m_Fault Is Nothing Then
                                resultDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("SetUserAuthData", False, _UserInfoCollection.Item(idx).AuthUserSetting.UserName)
                            '異常終了
                            result = False
                            ' Stops at the first refused user; data already written for earlier
                            ' users stays on the device.
                            GoTo Exit_Function
                        End If
                    End If
                Next
                result = True

            Catch ex As Exception
                Try
                    If System.IO.File.Exists(authDataFilePath) Then
                        System.IO.File.Delete(authDataFilePath)
                    End If
                Catch
                End Try
                log("SetUserAuthData", False, "Exception")
                result = False
            Finally
                auth = Nothing
            End Try
Exit_Function:
            Return result
        End Function

        ''' <summary>
        ''' ユーザーカウンターの初期化
        ''' </summary>
        ''' <param name="_UserInfoCollection">初期化するユーザー情報リスト</param>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Nothing or an empty list counts as success without any request.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim result As Boolean = False
            Dim overallResult As Boolean = True
            Dim appIndex As Integer = 0
            Dim sucCount As Integer = 0
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    ' Only users flagged with IsExecuteCounterClear are cleared; others are
                    ' neither sent nor logged.
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                        Dim oUserInfo As CUserInfo = _UserInfoCollection.Item(i)
                        ' AllItem false with one AuthNo clears that single user's counter, one
                        ' request per flagged user.
                        Dim appName As String = "<AppReqClearAuthCounter>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<UserType>User</UserType>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AllItem>false</AllItem>" & _
                        "<AuthNo>{2}</AuthNo>" & _
                        "</AppReqClearAuthCounter>"
                        appName = String.Format(appName, m_AuthKey, m_LockKey, oUserInfo.AuthUserSetting.AuthNo)

                        ' ログ出力
                        myLogger.XmlLog("ClearUserCounter_In", MaskAuthKeyForLog(appName))

                        Dim ret As String = m_Req.Request("AppReqClearAuthCounter", retryCount, retryInterval, appName)

                        ' ログ出力
                        myLogger.XmlLog("ClearUserCounter_Out", ret)

                        m_Response = ret
                        If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                            sucCount += 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            '失敗
                            m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)

                            'm_openAPIError設定
                            GetOpenApiError()

                            ' GetFault and GetOpenApiError are not guarded here; if either throws,
                            ' the outer Catch logs "Exception" instead of the user name and
                            ' returns False.
                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            '異常終了
                            overallResult = False
                            GoTo Exit_Function
                        End If

                    End If

                Next
                overallResult = True
            Catch ex As Exception
                log("ClearUserCounter", False, "Exception")
                overallResult = False
            Finally

            End Try
Exit_Function:
            Return overallResult
        End Function

        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            'トラックID未サポート時
            If Not isSupportTrack() Then
                Return True
            End If

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim result As Boolean = False
            Dim overallResult As Boolean = True
            Try
                Dim track As CTrackInfo
                ' A Nothing collection throws here and comes back as False, unlike
                ' ClearUserCounter, which returns True for Nothing.
                For idx As Integer = 0 To _TrackInfoCollection.Count - 1
                    If _TrackInfoCollection.Item(idx).IsExecuteCounterClear Then
                        track = _TrackInfoCollection.Item(idx)
                        ' TrackType Private with AllItem false clears one track's counter per
                        ' request.
                        Dim appName As String = "<AppReqClearTrackCounter>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<TrackType>Private</TrackType>" & _
                    "<LockKey>{1}</LockKey>" & _
                    "<AllItem>false</AllItem>" & _
                    "<TrackID>{2}</TrackID>" & _
                    "</AppReqClearTrackCounter>"
                        appName = String.Format(appName, m_AuthKey, m_LockKey, track.TrackSetting.TrackID)


                        ' ログ出力
                        myLogger.XmlLog("ClearTrackCounter_In", MaskAuthKeyForLog(appName))

                        ' リクエストの発行
                        Dim ret As String = m_Req.Request("AppReqClearTrackCounter", retryCount, retryInterval, appName)

                        ' ログ出力
                        myLogger.XmlLog("ClearTrackCounter_Out", ret)

                        m_Response = ret
                        ' レスポンスチェック
                        If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                            '成功
                            If Not _TrackInfoCollection.Item(idx).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(idx).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(idx).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(idx).TrackSetting.TrackInfo)
                            End If
                        Else
                            '失敗
                            m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)

                            'm_openAPIError設定
                            GetOpenApiError()

                            If Not _TrackInfoCollection.Item(idx).TrackSetting.TrackName Is Nothing AndAlso Not _TrackInfoCollection.Item(idx).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(idx).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(idx).TrackSetting.TrackInfo)
                            End If
                            '異常終了
                            overallResult = False
                            ' Stops at the first refused track; counters already cleared stay
                            ' cleared.
                            GoTo Exit_Function

                        End If
                    End If
                Next
                'すべて成功
                overallResult = True
            Catch ex As Exception
                log("ClearTrackCounter", False, "Exception")
                overallResult = False

            Finally

            End Try
Exit_Function:
            Return overallResult
        End Function

        ''' <summary>
        ''' 管理者設定の書き込み
        ''' </summary>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Protected Function WriteAdminData() As Boolean


            'デバイス全般設定からDeviceNameとAdminPasswordを抜いて、書き込む（フラグで管理？「isModified_DeviceGeneralSetting（DeviceName or AdminPasswordの変更があった場合のみtrue)）
            If isModifiedDeviceGeneralSetting() Then
                ' A failed device general write sets LastError but does not stop; the method can
                ' still return True with LastError set.
                If Not WriteDeviceGeneralSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            '恒久設定（管理設定、設置オプション）の書き込み
            If isModifiedAdminPermanentSetting() Then
                ' From here each failed write sets LastError and returns at once. Settings written
                ' earlier stay on the device and later ones are not written, so the order of these
                ' blocks is the order the device receives them.
                If Not WriteAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedScanSetting() Then
                If Not WriteScanSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            '消費電力設定の書き込み（定型WF設定のみwrite)
            If isModifiedPowerSetting() Then
                If Not WritePowerSetting() Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If


            '恒久設定ーFAX設定の書き込み（スルー取扱時間・ペーパーマナー以外）
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'ウィークリータイマー設定のWrite
            If isModifiedWeeklyTimerSetting() Then
                If Not WriteWeeklyTimerSetting() Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            '稼働日テーブル設定のwrite
            If isModifiedWorkingDaySetting() Then
                If Not WriteWorkingDaySetting() Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            '設置置オプション設定の書き込み
            If isModifiedReferLicenceSetting() Then
                If Not WriteDevicePermanentSetting_ReferLicence() Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            If isModifiedNetworkSetting() Then
                'Netwareの設定
                If Not WriteNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' 恒久設定が変更されているか
        ''' </summary>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            ' Both snapshots must be loaded; a Nothing anywhere along either path throws instead
            ' of reading as unchanged. The result rests on CAdmin.Equals.
            Dim before As CAdmin = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim after As CAdmin = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin

            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' デバイス全般設定が変更されているか
        ''' </summary>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            ' Same rule as the permanent setting check: both snapshots must be loaded, and the
            ' result rests on CDeviceGeneralInfo.Equals.
            Dim before As CDeviceGeneralInfo = Me.m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim after As CDeviceGeneralInfo = Me.m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo

            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' ファクス設定が変更されているか
        ''' </summary>
        ''' <returns>処理結果(成功:true, 失敗:false)</returns>
        ''' <remarks></remarks>
        Protected Function isModifiedFaxSetting() As Boolean
            ' Same rule again, resting on CPermanentFax.Equals.
            Dim before As CPermanentFax = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim after As CPermanentFax = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Return Not before.Equals(after)
        End Function

    End Class
End Namespace
