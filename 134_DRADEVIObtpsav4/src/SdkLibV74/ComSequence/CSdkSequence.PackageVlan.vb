' Sends package-data requests to a device over its VLAN path: deleting or adding user
' authentication data, a start-write request, and deleting S/MIME entries and program keys. Each
' method runs the same sequence. It checks device support and input, fills a CAppReqSetPackageData
' with the auth key and either the lock key or an active-job check, and serializes it to XML.
' CMessageUtility then writes the CSV attachment file, the request is sent as a multipart
' "AppReqSetPackageData" call, and the acknowledgement is read. Data-file methods increment the
' shared m_FileID and store the hashtable filled while building the attachment in
' m_HashTableFileID under that ID, while the start request uses FILEID_LAST with StartFlag On. The
' temporary attachment is removed in each method's Finally block.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV74.RuleElements
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV74
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger


Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '操作対象のコールバックポートを保持する

#Region "アクセス情報"

#End Region

        '#####################
        '##データをパッケージで書き込む処理
        '#####################

        ''' <summary>
        ''' 機器上の認証用ユーザ情報（指紋）の削除を行う (VLAN)
        ''' </summary>
        ''' <param name="_UserInfoCollection">削除するユーザ情報のリスト</param>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthDataByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Unsupported features and a null or empty list return True with no request sent, so
            ' they do not count as failures; no file ID is used and no attachment name is
            ' requested.
            If Not isSupportUserVLAN() Then
                Return True
            ElseIf Not isSupportAuthDeviceVLAN() Then
                Return True
            ElseIf _UserInfoCollection Is Nothing OrElse (_UserInfoCollection.Count = 0) Then
                Return True
            End If

            ' The auth data type chooses the request item in the Select below and is passed on to
            ' the attachment builder.
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataTypeVLAN()
            Dim requestMessageString As String
            Dim responseMessageString As String
            Dim fileSize As Integer = 0
            Dim timeoutValue As Integer = 1000
            Dim isMultipart As Boolean = True
            Dim reqMsg As New CAppReqSetPackageData
            ' The attachment path is created before the Try, so the Finally block can always test
            ' it and delete whatever file was written there.
            Dim currentAttachFile As String = getAttachFileName("tmppkgz0")
            ' Filled by the attachment builder, then stored under the file ID inside
            ' HashTableFileIDMsg.
            Dim resultHash As New Hashtable
            Dim HashTableFileIDMsg As New Hashtable

            Try

                reqMsg.OperatorInfo.AuthKey = m_AuthKey
                reqMsg.LockKey = m_LockKey

                ' Example: Biometric sends BiometricAuthData; ExtraCardType leaves with True
                ' before m_FileID changes or any file is built; every other value falls to
                ' CardAuthData.
                Select Case AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    ' Returning inside Try still runs Finally; no attachment exists yet at this
                    ' point, so the File.Exists test there is False.
                    Return True
                Case Else
                    'UserAuthData
                    reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                ' Report info carries this side's address and the current callback port, with
                ' reporting switched On.
                reqMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqMsg.ReportInfo.Address = m_MyAddress
                reqMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                reqMsg.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag Off marks a data file; only WriteStartByPackageVLAN sends StartFlag
                ' On.
                reqMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter is raised before use, so each data package gets a new ID;
                ' e.g. if m_FileID is 3, this request carries 4 and its hashtable is stored under
                ' key 4.
                m_FileID += 1
                reqMsg.FileID = m_FileID

                'CsvへのConvertは不要

                'Serialize
                requestMessageString = CXmlSerializeUtility.GetSerializedXml(reqMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)


                Dim biometricType As String
                ' The biometric device type is read for every auth data type, not only Biometric;
                ' a Nothing anywhere in this chain throws and ends in the Catch with False.
                biometricType = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                ' Writes the CSV attachment and fills resultHash; it must run before Request,
                ' which sends this file.
                CMessageUtility.MakeAuthDataPackageDataForDeleteVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, currentAttachFile, _UserInfoCollection, AuthDataType, biometricType, resultHash)


                myLogger.XmlLog("DeleteUserAuthDataByPackageVLAN_In", requestMessageString)

                ' fileSize 0, timeout 1000 and multipart True are passed unchanged to
                ' m_Req.Request.
                responseMessageString = m_Req.Request("AppReqSetPackageData", fileSize, timeoutValue, requestMessageString, currentAttachFile, isMultipart)
                myLogger.XmlLog("DeleteUserAuthDataByPackageVLAN_Out", responseMessageString)

                ' The raw response is kept in m_Response whatever the outcome.
                m_Response = responseMessageString
                ' The hashtable is stored before the acknowledgement is checked, so the file ID
                ' has an entry even on a fault; indexer assignment replaces any existing entry for
                ' the same key instead of throwing as Add would.
                HashTableFileIDMsg.Add("DeleteUserAuthDataMsg", resultHash)
                'Key = fileid  Value = Multiのhashtable
                m_HashTableFileID(m_FileID) = HashTableFileIDMsg

                ' The attachment is logged here because Finally deletes it on the way out.
                myLogger.log(currentAttachFile, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                ' On a non-acknowledgement the fault is parsed into m_Fault and GetOpenApiError
                ' runs before logging and returning False.
                If CMessageUtility.IsAck(responseMessageString, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseMessageString, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' The exception object is not kept; the caller sees only False and the failure log
                ' entry.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' Runs on every path out of the Try, including the ExtraCardType return; any error
                ' thrown by File.Delete here leaves the function as an exception.
                If File.Exists(currentAttachFile) = True Then File.Delete(currentAttachFile)
            End Try

        End Function

        ''' <summary>
        ''' 機器上へ認証用ユーザ情報（指紋）の書き込みを行う (VLAN)
        ''' </summary>
        ''' <param name="_UserInfoCollection">書き込むユーザ情報のリスト</param>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthDataByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Same guards as the delete method: unsupported features or an empty or null list
            ' count as success with nothing sent.
            If Not isSupportUserVLAN() Then
                Return True
            ElseIf Not isSupportAuthDeviceVLAN() Then
                Return True
            ElseIf _UserInfoCollection Is Nothing OrElse (_UserInfoCollection.Count = 0) Then
                Return True
            End If

            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataTypeVLAN()
            ' The second auth data type is passed only to the attachment builder; the request item
            ' is still chosen from the first type.
            Dim AuthDataType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2VLAN()
            Dim requestMessageString As String
            Dim responseMessageString As String
            Dim fileSize As Integer = 0
            Dim timeoutValue As Integer = 1000
            Dim isMultipart As Boolean = True
            Dim reqMsg As New CAppReqSetPackageData
            Dim currentAttachFile As String = getAttachFileName("tmppkgz0")
            Dim resultHash As New Hashtable
            Dim HashTableFileIDMsg As New Hashtable

            Try

                reqMsg.OperatorInfo.AuthKey = m_AuthKey
                reqMsg.LockKey = m_LockKey

                Select Case AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                ' ExtraCardType returns True before the file ID is used or any attachment is
                ' written.
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    Return True
                Case Else
                    'UserAuthData
                    reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                reqMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqMsg.ReportInfo.Address = m_MyAddress
                reqMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                ' Add is the only difference in the request header from
                ' DeleteUserAuthDataByPackageVLAN.
                reqMsg.Operation = CAppReqSetPackageData.OperationEnum.Add
                reqMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Same shared counter as every other data-file method in this class, so IDs stay
                ' increasing across mixed add and delete calls.
                m_FileID += 1
                reqMsg.FileID = m_FileID

                'CsvへのConvertは不要

                'Serialize
                requestMessageString = CXmlSerializeUtility.GetSerializedXml(reqMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

                Dim biometricType As String
                biometricType = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                ' Receives both auth data types and the biometric device type; like the delete
                ' variant, it runs for non-biometric types too.
                CMessageUtility.MakeAuthDataPackageDataVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, currentAttachFile, _UserInfoCollection, AuthDataType, AuthDataType2, biometricType, resultHash)

                myLogger.XmlLog("WriteUserAuthDataByPackageVLAN_In", requestMessageString)

                ' A failure in the builder or in this call skips the hashtable store and ends in
                ' the Catch.
                responseMessageString = m_Req.Request("AppReqSetPackageData", fileSize, timeoutValue, requestMessageString, currentAttachFile, isMultipart)
                myLogger.XmlLog("WriteUserAuthDataByPackageVLAN_Out", responseMessageString)

                m_Response = responseMessageString
                myLogger.log(currentAttachFile, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' The key "SetUserAuthDataMsg" separates these results from the
                ' "DeleteUserAuthDataMsg" entries stored by the delete method.
                HashTableFileIDMsg.Add("SetUserAuthDataMsg", resultHash)
                'Key = fileid  Value = Multiのhashtable
                m_HashTableFileID(m_FileID) = HashTableFileIDMsg

                If CMessageUtility.IsAck(responseMessageString, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' The fault is parsed from the same response string already kept in
                    ' m_Response.
                    m_Fault = CMessageUtility.GetFault(responseMessageString, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' Removes the temporary attachment on success, fault or exception alike.
                If File.Exists(currentAttachFile) = True Then File.Delete(currentAttachFile)
            End Try

        End Function

#Region "簡易データファイルを作成する処理"

        ''' <summary>
        ''' 書込み開始要求メッセージの送信処理 簡易データファイル作成 PASSまたはGW(VLAN)
        ''' </summary>
        ''' <param name="bActiveJobChk">ロック制御</param>
        ''' <returns>True if success</returns>
        ''' <remarks>非同期処理</remarks>
        Public Function WriteStartByPackageVLAN(ByVal bActiveJobChk As Boolean) As Boolean

            ' Same transport settings as the data-file methods: size 0, timeout 1000, multipart.
            Dim fileSize As Integer = 0
            Dim timeoutValue As Integer = 1000
            Dim isMultipart As Boolean = True

            Dim reqMsg As New CAppReqSetPackageData

            Dim requestMessageString As String
            Dim responseMessageString As String

            ' A different attachment prefix from the user-auth methods.
            Dim currentAttachFile As String = getAttachFileName("tmppkgs0")

            ' 書込み開始要求
            Dim statusMessage As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
            ' Starts as Nothing and is passed to the builder, but is never stored in
            ' m_HashTableFileID, because the start request does not use m_FileID.
            Dim resultHash As Hashtable
            resultHash = Nothing

            Try

                reqMsg.OperatorInfo.AuthKey = m_AuthKey
                ' With bActiveJobChk True the request carries no lock key and asks for an
                ' active-job check; with False it sends m_LockKey and no check.
                If bActiveJobChk = True Then
                    reqMsg.LockKey = Nothing
                    reqMsg.ActiveJobCheck = True
                Else
                    reqMsg.LockKey = m_LockKey
                    reqMsg.ActiveJobCheck = False
                End If

                ' The start request is sent under the GroupAbbr item with Add and StartFlag On.
                reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

                reqMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqMsg.ReportInfo.Address = m_MyAddress
                reqMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                reqMsg.Operation = CAppReqSetPackageData.OperationEnum.Add
                reqMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.On

                ' 書き込み開始要求なので、FileIDは9999
                reqMsg.FileID = FILEID_LAST


                'Serialize
                requestMessageString = CXmlSerializeUtility.GetSerializedXml(reqMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Built from a new, empty CGroupAbbrCollection, so the attachment carries no group
                ' entries.
                CMessageUtility.MakeGroupAbbrPackageDataVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, currentAttachFile, New CGroupAbbrCollection, resultHash)

                ' The status event is raised before the request, so listeners see the message even
                ' if the send then fails.
                RaiseEvent NowExcutingStatus(statusMessage)

                myLogger.XmlLog("WriteStartByPackageVLAN_In", requestMessageString)
                ' m_FileID is neither read nor changed here, so this call does not shift the IDs
                ' of the data files.
                responseMessageString = m_Req.Request("AppReqSetPackageData", fileSize, timeoutValue, requestMessageString, currentAttachFile, isMultipart)
                myLogger.XmlLog("WriteStartByPackageVLAN_Out", responseMessageString)

                m_Response = responseMessageString

                myLogger.log(currentAttachFile, "WriteStartByPackage_AttachmentFile", "")

                ' Success and failure are logged under "SetPackageDataStartWrite" with no extra
                ' resource argument.
                If CMessageUtility.IsAck(responseMessageString, m_MessageNamespace) Then
                    log("SetPackageDataStartWrite", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseMessageString, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageDataStartWrite", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Unlike the user-auth methods, an exception here returns False with no log entry
                ' and leaves m_Fault unchanged.
                Return False
            Finally
                ' The empty start attachment is removed on every path out of the Try.
                If File.Exists(currentAttachFile) = True Then File.Delete(currentAttachFile)
            End Try

        End Function

#End Region

#Region "パッケージで既存データの削除を実行する処理"

        ''' <summary>
        ''' 機器上のS/MIME情報(プログラム宛先)を削除する処理(VLAN) データパッケージへのSMIMEデータパス指定版 (PASS)
        ''' </summary>
        ''' <param name="smimeDataList">S/MIME情報リスト</param>
        ''' <param name="bActiveJobChk">ロック制御</param>
        ''' <returns>成功=True</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeySmimeByPackageVLAN(ByVal smimeDataList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean


            ' A device without program-key support returns True before the list is looked at.
            If isSupportProgramKeyVLAN() = False Then
                Return True
            End If

            ' A null or empty S/MIME list also counts as success with no request and no file ID
            ' used.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then Return True

            Dim requestMessageString As String
            Dim responseMessageString As String
            Dim fileSize As Integer = 0
            Dim timeoutValue As Integer = 1000
            Dim isMultipart As Boolean = True
            Dim reqMsg As New CAppReqSetPackageData
            ' Each method has its own attachment prefix, so the temporary files from different
            ' calls have distinct names.
            Dim currentAttachFile As String = getAttachFileName("tmppkgspd0")
            Dim HashTableFileIDMsg As New Hashtable
            Dim resultHash As New Hashtable

            Try

                reqMsg.OperatorInfo.AuthKey = m_AuthKey

                ' Same lock rule as the start request: an active-job check with no lock key, or
                ' the stored lock key with no check.
                If bActiveJobChk = True Then
                    reqMsg.LockKey = Nothing
                    reqMsg.ActiveJobCheck = True
                Else
                    reqMsg.LockKey = m_LockKey
                    reqMsg.ActiveJobCheck = False
                End If

                ' ProgramSmime with Delete and StartFlag Off marks this as a delete data file.
                reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                reqMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqMsg.ReportInfo.Address = m_MyAddress
                reqMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                reqMsg.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Takes the next shared file ID; e.g. after a user-auth package with ID 4, this
                ' request carries 5.
                m_FileID += 1
                reqMsg.FileID = m_FileID

                'CsvへのConvertは不要

                'Serialize
                requestMessageString = CXmlSerializeUtility.GetSerializedXml(reqMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The builder receives both the S/MIME list and the device's cached program-key
                ' collection; a Nothing in the m_targetDevice chain throws into the Catch.
                CMessageUtility.MakeProgramKeySmimePackageDataForDeleteVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, currentAttachFile, smimeDataList, m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection, resultHash)

                myLogger.XmlLog("DelteProgramKeySmimeByPackageVLAN_In", requestMessageString)

                responseMessageString = m_Req.Request("AppReqSetPackageData", fileSize, timeoutValue, requestMessageString, currentAttachFile, isMultipart)

                myLogger.XmlLog("DelteProgramKeySmimeByPackageVLAN_Out", responseMessageString)

                m_Response = responseMessageString
                ' "DeleteSMimeMsg" is also used by DeleteAbbrSmimeByPackageVLAN; the two are kept
                ' apart only by their file IDs.
                HashTableFileIDMsg.Add("DeleteSMimeMsg", resultHash)
                'Key = fileid  Value = Multiのhashtable
                m_HashTableFileID(m_FileID) = HashTableFileIDMsg

                myLogger.log(currentAttachFile, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                ' On a fault, m_Fault and GetOpenApiError are set before False is returned.
                If CMessageUtility.IsAck(responseMessageString, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseMessageString, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False with no log entry.
                Return False
            Finally
                If File.Exists(currentAttachFile) = True Then File.Delete(currentAttachFile)
            End Try

        End Function

        ''' <summary>
        ''' 機器上のS/MIME情報(アドレス帳宛先)を削除する処理(VLAN) データパッケージへのSMIMEデータパス指定版 (PASS)
        ''' </summary>
        ''' <param name="smimeDataList">S/MIME情報リスト</param>
        ''' <param name="bActiveJobChk">ロック制御</param>
        ''' <returns>成功=True</returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrSmimeByPackageVLAN(ByVal smimeDataList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean

            ' Gated on address-book support rather than program-key support.
            If isSupportAbbrVLAN() = False Then
                Return True
            End If

            ' A null or empty list returns True without a request.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then Return True

            Dim requestMessageString As String
            Dim responseMessageString As String
            Dim fileSize As Integer = 0
            Dim timeoutValue As Integer = 1000
            Dim isMultipart As Boolean = True
            Dim reqMsg As New CAppReqSetPackageData
            ' A separate prefix from the program-key S/MIME variant.
            Dim currentAttachFile As String = getAttachFileName("tmppkgsad0")
            Dim HashTableFileIDMsg As New Hashtable
            Dim resultHash As New Hashtable

            Try

                reqMsg.OperatorInfo.AuthKey = m_AuthKey

                ' Same lock rule as the other methods that take bActiveJobChk.
                If bActiveJobChk = True Then
                    reqMsg.LockKey = Nothing
                    reqMsg.ActiveJobCheck = True
                Else
                    reqMsg.LockKey = m_LockKey
                    reqMsg.ActiveJobCheck = False
                End If

                ' AbbrSmime is the only request-item difference from
                ' DeleteProgramKeySmimeByPackageVLAN.
                reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                reqMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqMsg.ReportInfo.Address = m_MyAddress
                reqMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                reqMsg.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Takes the next shared file ID for this delete package.
                m_FileID += 1
                reqMsg.FileID = m_FileID

                'CsvへのConvertは不要

                'Serialize
                requestMessageString = CXmlSerializeUtility.GetSerializedXml(reqMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Built against the device's cached address-book collection instead of the
                ' program-key collection.
                CMessageUtility.MakeAbbrSmimePackageDataForDeleteVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, currentAttachFile, smimeDataList, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, resultHash)

                myLogger.XmlLog("DelteAbbrSmimeByPackageVLAN_In", requestMessageString)

                responseMessageString = m_Req.Request("AppReqSetPackageData", fileSize, timeoutValue, requestMessageString, currentAttachFile, isMultipart)
                myLogger.XmlLog("DelteAbbrSmimeByPackageVLAN_Out", responseMessageString)

                m_Response = responseMessageString
                ' Same key as the program-key S/MIME delete; the file ID keeps the two entries
                ' apart.
                HashTableFileIDMsg.Add("DeleteSMimeMsg", resultHash)
                'Key = fileid  Value = Multiのhashtable
                m_HashTableFileID(m_FileID) = HashTableFileIDMsg

                myLogger.log(currentAttachFile, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                ' The acknowledgement is checked only after the hashtable has been stored.
                If CMessageUtility.IsAck(responseMessageString, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseMessageString, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False with no log entry.
                Return False
            Finally
                If File.Exists(currentAttachFile) = True Then File.Delete(currentAttachFile)
            End Try

        End Function

        ''' <summary>
        ''' 機器上の個別定型宛先のリストを削除する処理(VLAN)
        ''' </summary>
        ''' <param name="executedCount">実行済み件数</param>
        ''' <param name="bActiveJobChk">ロック制御</param>
        ''' <returns>登録成功=True</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeyByPackageVLAN(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean

            ' Only device support is checked before the Try; there is no list argument to
            ' validate.
            If isSupportProgramKeyVLAN() = False Then
                Return True
            End If

            Dim requestMessageString As String
            Dim responseMessageString As String
            Dim fileSize As Integer = 0
            Dim timeoutValue As Integer = 1000
            ' Copied to executedCount in Finally on every exit from the Try; nothing in this
            ' method changes it from 0.
            Dim executedCountValue As Integer = 0
            Dim isMultipart As Boolean = True
            Dim reqMsg As New CAppReqSetPackageData
            Dim currentAttachFile As String = getAttachFileName("tmppkgpd0")
            Dim resultHash As New Hashtable
            Dim HashTableFileIDMsg As New Hashtable

            Try

                reqMsg.OperatorInfo.AuthKey = m_AuthKey

                If bActiveJobChk = True Then
                    reqMsg.LockKey = Nothing
                    reqMsg.ActiveJobCheck = True
                Else
                    reqMsg.LockKey = m_LockKey
                    reqMsg.ActiveJobCheck = False
                End If

                ' ProgramKey with Delete and StartFlag Off marks this as a delete data file.
                reqMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                reqMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqMsg.ReportInfo.Address = m_MyAddress
                reqMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                reqMsg.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is taken before the method knows whether anything will be sent.
                m_FileID += 1
                reqMsg.FileID = m_FileID

                'CsvへのConvertは不要
                'ProgramKeyCollectionは取得済み

                'Serialize
                requestMessageString = CXmlSerializeUtility.GetSerializedXml(reqMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The delete list comes from the device's cached ProgramKeyCollection, not from an
                ' argument.
                CMessageUtility.MakeProgramPackageDataForDeleteVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, currentAttachFile, m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection, resultHash)

                ' An empty or null result means there is nothing to delete, so the method returns
                ' True without sending. The file ID raised above is then never used, and Finally
                ' still removes the attachment file.
                If resultHash Is Nothing OrElse resultHash.Count = 0 Then Return True

                myLogger.XmlLog("DeleteProgramKeyByPackageVLAN_In", requestMessageString)

                responseMessageString = m_Req.Request("AppReqSetPackageData", fileSize, timeoutValue, requestMessageString, currentAttachFile, isMultipart)
                ' Here m_Response is set before the response is logged, the reverse of the other
                ' methods.
                m_Response = responseMessageString

                myLogger.XmlLog("DeleteProgramKeyByPackageVLAN_Out", responseMessageString)
                myLogger.log(currentAttachFile, "DeleteProgramKeyByPackage_AttachmentFile", "")

                ' Stored under the same file ID the request carried, before the acknowledgement
                ' check.
                HashTableFileIDMsg.Add("DeleteProgramKeyMsg", resultHash)
                'Key = fileid  Value = Multiのhashtable
                m_HashTableFileID(m_FileID) = HashTableFileIDMsg

                ' On a fault, m_Fault and GetOpenApiError are set and False is returned.
                If CMessageUtility.IsAck(responseMessageString, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseMessageString, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False with no log entry; executedCount is still set in
                ' Finally.
                Return False
            Finally
                ' Runs before the file cleanup, so the ByRef count is set even if deleting the
                ' attachment fails.
                executedCount = executedCountValue
                ' The nested Try ignores delete errors here, so a locked temporary file cannot
                ' turn a result into an exception.
                If File.Exists(currentAttachFile) = True Then
                    Try
                        File.Delete(currentAttachFile)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function


#End Region

    End Class
End Namespace
