' Creates user boxes, writes per-user authentication data and clears per-user authentication
' counters on the device, with one Open API request per item through m_Req.Request using the
' shared m_AuthKey and m_LockKey. Each loop raises NowExcutingStatus and logs the request and
' reply. It also stores the reply in m_Response. At the first reply that IsAck rejects, it fills
' m_Fault, calls GetOpenApiError and returns False, and items handled before that stay applied on
' the device. Box creation writes the box ID from each ack back into the caller's list item.
' Authentication data travels as a temporary attachment file that is deleted right after its
' request, and ConvertAuthDataType picks the device-side type that selects the request fields.
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Configuration
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace SdkLibV41.ComSequence
Partial Public MustInherit Class CSdkSequence

    ''*************************************************************************************************
    ''' <summary>
    ''' 対象機器 DataObjectV41.CDevice
    ''' </summary>
    ''' <remarks></remarks>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' Open API リクエスト処理を担うアプリケーションリクエスト BaseLayer.AppReq
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' Open API レスポンス文字列
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' Open API トークン文字列
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' Berim API ロックキー文字列
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' Open API コートネームスペース定義
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' フォルトクラス SDK.Data.md.CFault
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' 添付データを配置する フォルダパス
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' ログ出力クラス Logger.CLogger
    ''' </summary>
    ''*************************************************************************************************

    ''*************************************************************************************************
    ''' <summary>
    ''' 乱数
    ''' </summary>
    ''*************************************************************************************************

    Public Function CreatePrivateBox(ByVal _UserBoxList As DataObjectV41.Device.Box.CUserBoxList, _
                                     ByVal _BoxNameToUserName As Boolean) As Boolean

        ' Creates one private box per list entry, owned by a User-type owner whose escaped user
        ' name goes into UserName. It returns True at once when boxes are unsupported. An
        ' exception is logged with "Exception" and gives False.
        If Me.isSupportBox = False Then
            Return True
        End If

        Dim mySeq As Integer = 0
        Dim myCount As Integer
        Dim myTimeout As Integer = 1000
        Dim retValue As Boolean
        Dim myValue As Boolean

        myValue = True
        retValue = False
        myCount = 0

        Dim myBoxInfo As DataObjectV41.Device.Box.CBoxInfo
        Dim myBoxID As String
        Dim myProgress As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
        Dim myProgressMax As String

        ' The counter text is the resource message, the 1-based index and this suffix, so the
        ' fourth of 9 boxes ends in "4/9".
        myProgressMax = "/" & _UserBoxList.Count

        Dim myRequest As String
        Dim myResponse As String
        Dim myFaultDetail As String
        Try
            For myUser = 0 To _UserBoxList.Count - 1
                RaiseEvent NowExcutingStatus(myProgress & (myUser + 1) & myProgressMax)

                myBoxInfo = _UserBoxList.Item(myUser)

                ' When _BoxNameToUserName is True, the box Name is what GetBoxNameToUserName
                ' derives from the user name. Otherwise the Name slot is filled with the item's
                ' current BoxID value.
                If _BoxNameToUserName = True Then
                    Dim utf16Condition = GetBoxNameToUserName(myBoxInfo.CreateInf.UserName)
                    ' Both branches send the same fixed values: BoxID 1, Auto true, OverWrite
                    ' false, ServerIndex 1, TrackID 1 and SearchKey Other. Only the Name slot
                    ' differs between them.
                    myRequest = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                              "<LockKey>{1}</LockKey>" + _
                                              "<OwnerInfo>" + _
                                              "<UserType>User</UserType>" + _
                                              "<UserName>{2}</UserName>" + _
                                              "<ServerIndex>1</ServerIndex>" + _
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
                                              "</BoxInfo>" + _
                                              "</AppReqCreateUserBox>", _
                                                m_AuthKey, _
                                               m_LockKey, _
                                               CMessageUtility.ToSafeHtml(myBoxInfo.CreateInf.UserName), _
                                               utf16Condition)
                Else
                    myRequest = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                              "<LockKey>{1}</LockKey>" + _
                                              "<OwnerInfo>" + _
                                              "<UserType>User</UserType>" + _
                                              "<UserName>{2}</UserName>" + _
                                              "<ServerIndex>1</ServerIndex>" + _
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
                                              "</BoxInfo>" + _
                                              "</AppReqCreateUserBox>", _
                                               m_AuthKey, _
                                               m_LockKey, _
                                               CMessageUtility.ToSafeHtml(myBoxInfo.CreateInf.UserName), _
                                               myBoxInfo.BoxID)
                End If
                myLogger.XmlLog("CreatePrivateBox_In", myRequest)

                ' mySeq stays 0 and the timeout is 1000 for every box.
                myResponse = m_Req.Request("AppReqCreateUserBox", mySeq, myTimeout, myRequest)

                myLogger.XmlLog("CreatePrivateBox_Out", myResponse)

                m_Response = myResponse

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) = True Then
                    ' 正常の場合 myResponseよりユーザーボックスIDを取得し、結果リストへセットする
                    myBoxID = CMessageUtility.ExtractBoxID(myResponse, m_MessageNamespace)
                    ' The ID taken from the ack replaces the request's placeholder value on the
                    ' caller's own list item. After a successful run, the list holds the IDs the
                    ' device reported.
                    myBoxInfo.BoxID = myBoxID

                    log("CreatePrivateBox", True, myBoxInfo.CreateInf.UserName)
                Else
                    ' Faultの場合、エラーとしてハンドリング
                    Try
                        ' Faultオブジェクトを取得する
                        m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)

                        ' OpenAPIエラーハンドリング処理呼び出し
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    myFaultDetail = ""
                    ' GetFault runs in its own Try, so if it throws, m_Fault may still hold an
                    ' earlier fault. The Nothing check only guards the read of its detail.
                    If m_Fault IsNot Nothing Then
                        myFaultDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("CreatePrivateBox", False, myBoxInfo.CreateInf.UserName)

                    ' Returning here leaves later entries unsent and their BoxID unchanged, while
                    ' earlier entries already carry their new IDs.
                    Return False
                End If

                ' The pause runs after indices 0, 20, 40 and so on, including the very first box.
                ' A list of 45 boxes therefore waits three times, 500 ms each.
                If myUser Mod 20 = 0 Then
                    Threading.Thread.Sleep(500)
                End If
            Next
            Return True

        Catch ex As Exception
            log("CreatePrivateBox", False, "Exception")
            Return False
        Finally
            myBoxInfo = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates one public box per list entry. Both the abbreviation check and the box check must
    ''' pass, or the method returns True without sending. The first rejected box returns False, and
    ''' an exception is logged with "Exception".
    ''' </summary>
    Public Function CreatePublicBox(ByVal _UserBoxList As DataObjectV41.Device.Box.CUserBoxList) As Boolean

        If Me.isSupportAbbr = False Then
            Return True
        End If

        If Me.isSupportBox = False Then
            Return True
        End If

        Dim mySeq As Integer = 0
        Dim myCount As Integer
        Dim myTimeout As Integer = 1000
        Dim retValue As Boolean
        Dim myValue As Boolean

        myValue = True
        retValue = False
        myCount = 0

        Dim myBoxInfo As DataObjectV41.Device.Box.CBoxInfo
        Dim myBoxID As String
        Dim myProgress As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
        Dim myProgressMax As String

        myProgressMax = "/" & _UserBoxList.Count

        Dim myRequest As String
        Dim myResponse As String
        Dim myFaultDetail As String
        Try
            For myUser = 0 To _UserBoxList.Count - 1
                RaiseEvent NowExcutingStatus(myProgress & (myUser + 1) & myProgressMax)

                myBoxInfo = _UserBoxList.Item(myUser)
                ' Both the owner UserName and the box Name are the escaped BoxName, and both
                ' UserType and Attribute are Public. BoxID 1 with Auto true is sent for every
                ' entry, as in CreatePrivateBox.
                myRequest = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                          "<LockKey>{1}</LockKey>" + _
                                          "<OwnerInfo>" + _
                                          "<UserType>Public</UserType>" + _
                                          "<UserName>{2}</UserName>" + _
                                          "<ServerIndex>1</ServerIndex>" + _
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
                                          "</BoxInfo>" + _
                                          "</AppReqCreateUserBox>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           CMessageUtility.ToSafeHtml(myBoxInfo.ComInf.BoxName), _
                                           CMessageUtility.ToSafeHtml(myBoxInfo.ComInf.BoxName))
                myLogger.XmlLog("CreatePublicBox_In", myRequest)

                myResponse = m_Req.Request("AppReqCreateUserBox", mySeq, myTimeout, myRequest)

                myLogger.XmlLog("CreatePublicBox_Out", myResponse)

                m_Response = myResponse

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) = True Then
                    ' 正常の場合 myResponseよりユーザーボックスIDを取得し、結果リストへセットする
                    myBoxID = CMessageUtility.ExtractBoxID(myResponse, m_MessageNamespace)
                    ' As with private boxes, the ID from the ack overwrites the BoxID on the
                    ' caller's list item.
                    myBoxInfo.BoxID = myBoxID

                    ' The success log uses the item's Name, while the request used ComInf.BoxName.
                    log("CreatePublicBox", True, myBoxInfo.Name)
                Else
                    ' Faultの場合、エラーとしてハンドリング
                    Try
                        ' Faultオブジェクトを取得する
                        m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)

                        ' OpenAPIエラーハンドリング処理呼び出し
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    myFaultDetail = ""
                    If m_Fault IsNot Nothing Then
                        myFaultDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("CreatePublicBox", False, myBoxInfo.Name)

                    Return False
                End If

                ' Pacing is the same as for private boxes: 500 ms after index 0 and after every
                ' twentieth box.
                If myUser Mod 20 = 0 Then
                    Threading.Thread.Sleep(500)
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
    ''' Returns False for Nothing, for an empty string and for the exact string "0"; every other
    ''' value is accepted. " 0" or "00" pass, because the comparison is an exact ordinal match.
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
    ''' Like isGoodId, but "0" is accepted. Only Nothing and the empty string return False.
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

    ''*************************************************************************************************
    ''’ <summary>
    ''’ AuthDeviceSettingの認証装置コードとUserAuthDataの認証装置コードは
    ''’ Enum値が異なるため、値を変換するメソッド
    ''’ </summary>
    ''’ <returns>AuthDeviceSettingの認証装置コード</returns>
    ''’ <remarks></remarks>
    ''*************************************************************************************************
    Private Function ConvertAuthDataType(ByVal oDeviceType As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                         ByVal oUserDeviceType As DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) _
                                        As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        ' The result starts as None, so any user-side type without a matching Case comes back as
        ' None. WriteUserAuthData then finds no auth method for it and skips that user.
        Dim oResult As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

        ' Each matched user-side value maps to the device-side enum member of the same name. The
        ' choice depends only on oUserDeviceType.
        Select Case oUserDeviceType
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidICLass
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidICLass
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LEGICPid
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LEGICPid
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
            Case DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                oResult = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
        End Select

        Return oResult
    End Function

    ''' <summary>
    ''' Sends each user's card or biometric template as an AppReqSetUserAuthData with an attached
    ''' binary file. It returns True when users or the auth device are unsupported. Users whose type
    ''' maps to no method, or who have no auth data, are skipped. The first rejected user returns
    ''' False, and users written before it stay written.
    ''' </summary>
    Public Function WriteUserAuthData(ByVal _UserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection) As Boolean

        If Me.isSupportUser = False Then
            Return True
        End If

        If Me.isSupportAuthDevice = False Then
            Return True
        End If

        Dim myAuthDeviceType As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        myAuthDeviceType = GetAuthDataType()

        Dim mySeq As Integer = 0
        Dim myTimeout As Integer = 1000
        Dim myCount As Integer = 100
        Dim myUseSave As Boolean = False

        Dim myUserInfo As DataObjectV41.Device.UserAuth.CUserInfo
        Dim myCardType As String = ""
        Dim myBioAuthType As String
        Dim myAttatchDataLength As Integer
        Dim mySuccessCount As Integer = 0
        Dim myDeviceAuthMethod As String

        Dim myProgress As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        Dim myProgressMax As String
        myProgressMax = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count

        ' This is the default BiometricAuthDeviceType. Card users send whatever value this
        ' variable holds at that point: "Au101" until a biometric user has set it from
        ' GetBioAuthType.
        myBioAuthType = "Au101"
        Dim myFile As String
        Try
            For Index = 0 To _UserInfoCollection.Count - 1
                myUserInfo = _UserInfoCollection.Item(Index)
                myDeviceAuthMethod = ""
                ' The type is re-derived for every user from that user's own AuthDataType. A user
                ' whose type becomes None matches no Case below and keeps the empty auth method.
                myAuthDeviceType = ConvertAuthDataType(GetAuthDataType(), myUserInfo.UserAuthData.AuthDataType)

                Select Case myAuthDeviceType
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        myDeviceAuthMethod = "BiometricAuth"
                        myCardType = ""
                        myBioAuthType = GetBioAuthType(myAttatchDataLength)
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "Felica"
                        ' Card lengths are sizes passed as AuthDataSize and to the attachment
                        ' builder: 16 for most card types.
                        myAttatchDataLength = 16 ' 8 * 2 
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "Mifare"
                        myAttatchDataLength = 16 ' 8 * 2 
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "Hid"
                        myAttatchDataLength = 16
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "FcfGeneral"
                        ' FCF types use 272, which the attachment builder receives as the data
                        ' length.
                        myAttatchDataLength = 272 ' 136 * 2 
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "FcfCampus"
                        myAttatchDataLength = 272 ' 136 * 2 
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "Ssfc"
                        myAttatchDataLength = 272 ' 136 * 2 
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LEGICPid
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "LegicPid"
                        myAttatchDataLength = 16
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "MifarePid"
                        myAttatchDataLength = 16
                    Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidICLass
                        myDeviceAuthMethod = "CardAuth"
                        myCardType = "HidIClass"
                        myAttatchDataLength = 16
                End Select

                ' Only users with a known method and non-empty auth data are sent. Skipped users
                ' raise no status event, so the displayed counter can jump.
                If myDeviceAuthMethod.Equals("") = False Then

                    If myUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso myUserInfo.UserAuthData.AuthData.Length > 0 Then
                        RaiseEvent NowExcutingStatus(myProgress & (Index + 1) & myProgressMax)

                        ' The hex string is padded with "F" to twice the length. For Felica the
                        ' length is 16, so data "1234" becomes "1234" followed by 28 F characters,
                        ' 32 in all. Data that is already longer is left as it is.
                        myUserInfo.UserAuthData.AuthData = myUserInfo.UserAuthData.AuthData.PadRight((myAttatchDataLength * 2), "F"c) ' AddF 2008/12/20 テンプレートのF埋め対応

                        '添付ファイル名は認証IDで設定する
                        myFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", myUserInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                        ' The file name joins the user's AuthNo and a random number. AuthNo 7 with
                        ' random 981 gives authtemp_7981.bin in m_DataFolder. The padded data is
                        ' then written to that file with the length chosen above.
                        CMessageUtility.MakeAttachDataFile(myFile, myUserInfo.UserAuthData.AuthData, myAttatchDataLength)

                        '指定されたOpenApiを呼び出し、リクエストする
                        Dim myRequest As String = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                                "<LockKey>{1}</LockKey>" + _
                                                                "<AuthNo>{2}</AuthNo>" + _
                                                                "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                                                                "<CardType>{4}</CardType>" + _
                                                                "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" + _
                                                                "<AuthDataSize>{6}</AuthDataSize>" + _
                                                                "</AppReqSetUserAuthData>", _
                                                                m_AuthKey, m_LockKey, myUserInfo.AuthUserSetting.AuthNo, myDeviceAuthMethod, myCardType, myBioAuthType, myAttatchDataLength)
                        '指紋認証の場合はCardTypeは指定してはならない
                        If myAuthDeviceType = DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            ' Card users keep the CardType element. For biometric users myCardType
                            ' is "", so the exact empty element is matched and removed.
                            myRequest = myRequest.Replace("<CardType></CardType>", "")
                        End If
                        myUseSave = True
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", myRequest)
                        ' The attachment path and myUseSave go with the request. The file must
                        ' exist until this call returns.
                        Dim myResponse As String = m_Req.Request("AppReqSetUserAuthData", mySeq, myTimeout, myRequest, myFile, myUseSave)
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", myResponse)
                        ' 添付ファイル削除
                        m_Response = myResponse
                        myLogger.log(myFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                        ' The attachment is deleted right after the exchange, whatever the result.
                        ' A failed delete is ignored so that it cannot change the outcome for this
                        ' user.
                        Try
                            If IO.File.Exists(myFile) Then
                                IO.File.Delete(myFile)
                            End If
                        Catch ex As Exception

                        End Try

                        'Faultしていない場合は正常終了と判断する
                        If CMessageUtility.IsAck(myResponse, m_MessageNamespace) = True Then
                            ' mySuccessCount only counts here. The method's result depends solely
                            ' on whether a failure or an exception stopped the loop.
                            mySuccessCount += 1
                            log("SetUserAuthData", True, _UserInfoCollection.Item(Index).AuthUserSetting.UserName)
                        Else

                            ' Faultの場合
                            Try
                                ' Faultオブジェクトを取得する
                                m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)

                                ' OpenAPIエラーハンドリング処理呼び出し
                                Call GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim myFaultDetail As String = ""
                            If m_Fault IsNot Nothing Then
                                myFaultDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("SetUserAuthData", False, _UserInfoCollection.Item(Index).AuthUserSetting.UserName)

                            Return False
                        End If
                    End If
                End If
            Next Index
            Return True
        Catch ex As Exception
            ' Cleanup in the catch covers an exception raised before the normal delete. If no file
            ' was made yet, myFile is Nothing, and File.Exists returns False for Nothing, so
            ' nothing is deleted.
            Try
                If IO.File.Exists(myFile) Then
                    IO.File.Delete(myFile)
                End If
            Catch exDel As Exception

            End Try
            log("SetUserAuthData", False, "Exception")
            Return False
        Finally
            myUserInfo = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Clears the authentication counter of each user flagged with IsExecuteCounterClear, one
    ''' request per user. A Nothing or empty collection returns True with no request. The first
    ''' rejected user returns False.
    ''' </summary>
    Public Function ClearUserCounter(ByVal _UserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection) As Boolean
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim mySeq As Integer = 0
        Dim myTimeout As Integer = 1000
        Dim retValue As Boolean = False
        Dim myValue As Boolean = True

        Dim myUserInfo As DataObjectV41.Device.UserAuth.CUserInfo
        Dim mySuccessCount As Integer = 0
        Dim myProgress As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
        Dim myProgressMax As String

        myProgressMax = "/" & _UserInfoCollection.Count

        Try
            For Index = 0 To _UserInfoCollection.Count - 1
                ' Unflagged users are skipped. The status counter still uses the position in the
                ' whole collection, so with users 2 and 5 flagged out of 6 it shows "2/6" and then
                ' "5/6".
                If _UserInfoCollection.Item(Index).IsExecuteCounterClear = True Then
                    myUserInfo = _UserInfoCollection.Item(Index)
                    RaiseEvent NowExcutingStatus(myProgress & (Index + 1) & myProgressMax)

                    ' AllItem false together with the user's AuthNo limits the clear to that one
                    ' user, with UserType User.
                    Dim myRequest As String = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                                      "<UserType>User</UserType>" + _
                                                                      "<LockKey>{1}</LockKey>" + _
                                                                      "<AllItem>false</AllItem>" + _
                                                                      "<AuthNo>{2}</AuthNo>" + _
                                                                      "</AppReqClearAuthCounter>", _
                                                                       m_AuthKey, _
                                                                       m_LockKey, _
                                                                       myUserInfo.AuthUserSetting.AuthNo)
                    myLogger.XmlLog("ClearUserCounter_In", myRequest)
                    Dim myResponse As String = m_Req.Request("AppReqClearAuthCounter", mySeq, myTimeout, myRequest)
                    myLogger.XmlLog("ClearUserCounter_Out", myResponse)
                    m_Response = myResponse
                    ' Faultしていない場合は正常終了と判断する

                    If CMessageUtility.IsAck(myResponse, m_MessageNamespace) = True Then
                        mySuccessCount += 1
                        log("ClearUserCounter", True, _UserInfoCollection.Item(Index).AuthUserSetting.UserName)
                    Else
                        ' Faultの場合、エラーとしてハンドリング
                        ' Faultオブジェクトを取得する
                        m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)

                        ' OpenAPIエラーハンドリング処理呼び出し
                        Call GetOpenApiError()

                        ' GetFault above is not wrapped in its own Try as it is in the other
                        ' methods. If it throws, control goes to the outer catch, which logs
                        ' "Exception" where the user name would be.
                        log("ClearUserCounter", False, _UserInfoCollection.Item(Index).AuthUserSetting.UserName)
                        Return False
                    End If
                End If
            Next Index
            Return True
        Catch ex As Exception
            log("ClearUserCounter", False, "Exception")
            Return False
        Finally
        End Try
    End Function

End Class
End Namespace
