' Reads address-book data from a device over its XML request API and writes it into the device
' model held in m_targetDevice.DeviceDataB02. Every request follows one pattern: build the XML,
' log it, send it through m_Req.Request, keep the raw reply in m_Response, then either parse an
' ack into the model or store the fault and call GetOpenApiError. The configuration calls fill
' Address with support flags and limits, which the isSupport checks and GetAbbr read afterwards.
' GetAbbr rebuilds AbbrCollection, and the S/MIME and photo fetches then walk that collection
' entry by entry. Every public method reports its result only as a Boolean, and an unsupported
' feature counts as success.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Member"

#End Region
#Region "GetAuthCapability"
        ''' <summary>
        ''' Fetches the device's authentication capability and writes it into
        ''' Authentication.AuthCapability. It returns True only when the reply is an ack and
        ''' SetAuthCapability accepts it.
        ''' </summary>
        Public Function GetAuthCapability() As Boolean

            'リクエスト電文の作成('''開始と終了による複数行も指定するコメントは構文エラーのため使えない)
            Dim req As String
            ' This request carries no OperatorInfo/AuthKey element, unlike the other requests in
            ' this file, so it can be sent before an auth key is known.
            req = "<AppReqGetAuthCapability />"

            'リクエスト送信
            Dim recvXml As String
            Dim apiver As Integer
            Dim authkind As Integer = 0
            Dim timeout As Integer = 0
            Try
                myLogger.XmlLog("GetAuthCapability_In", req)
                ' The first argument names the API action and must match the request's root
                ' element. authkind and timeout are passed as 0 here, while the list fetches below
                ' pass 1000.
                recvXml = m_Req.Request("AppReqGetAuthCapability", authkind, timeout, req)
                myLogger.XmlLog("GetAuthCapability_Out", recvXml)
                ' m_Response always holds the last raw reply, whether it is an ack or a fault, so
                ' a caller can inspect it after a False result.
                m_Response = recvXml

                '通信成功の時
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    '正常に取得ができた時の処理
                    '取得できた内容をもとにデバイス情報(CDevice)を更新する
                    If Not CMessageUtility.SetAuthCapability(recvXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        ' The reply can be an ack and still fail here when SetAuthCapability
                        ' rejects its content. In that case m_Fault is left untouched.
                        Return False
                    End If
                Else
                    '■通信失敗の時
                    'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    ' m_Fault must be assigned before GetOpenApiError is called, because the two
                    ' calls always appear in this order after a non-ack reply.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Any exception from sending, logging or parsing ends in False without updating
                ' m_Fault. The caller then cannot tell a transport error from a parse error.
                Return False
            End Try

            Return True
        End Function
#End Region


#Region "[Common]CommonGetAbbr"
        ''' <summary>
        ''' Fetches the address-book configuration and passes the reply to SetAddressConfiguration,
        ''' which writes into DeviceDataB02.Address. isSupportAbbr reads Address.AbbrConfiguration,
        ''' and GetAbbr reads its MaxValue, so this call has to come before both of them.
        ''' </summary>
        Public Function GetAbbrConfiguration() As Boolean

            Dim req As String
            ' m_AuthKey is inserted verbatim into the OperatorInfo element, so it must already
            ' hold the key from an earlier authentication.
            req = String.Format("<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", m_AuthKey)

            'リクエスト送信
            Dim recvXml As String
            Dim apiver As Integer
            Dim authkind As Integer = 0
            Dim timeout As Integer = 0
            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", req)
                recvXml = m_Req.Request("AppReqGetAbbrConfiguration", authkind, timeout, req)
                myLogger.XmlLog("GetAbbrConfiguration_Out", recvXml)
                m_Response = recvXml

                '通信成功の時
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    '正常に取得ができた時の処理
                    '取得できた内容をもとにデバイス情報(CDevice)を更新する
                    If Not CMessageUtility.SetAddressConfiguration(recvXml, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.Address) Then
                        ' A parse failure on an ack still returns False and leaves m_Fault as it
                        ' was.
                        Return False
                    End If
                Else
                    '■通信失敗の時
                    'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Returns False when the Support value cannot be converted or any object in the path is
        ''' missing, because the exception is swallowed. The address-book methods below therefore
        ''' skip their work and report success before the configuration is ever loaded.
        ''' </summary>
        Protected Function isSupportAbbr() As Boolean
            Try
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Support for setting photo data is taken as the signal that photos exist on the device.
        ''' With no API list loaded, the answer is False.
        ''' </summary>
        Protected Function isSupportPhotoData() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        ''' <summary>
        ''' Checks whether the device's reported API list includes the get-S/MIME action. A Nothing
        ''' list means not supported.
        ''' </summary>
        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList IsNot Nothing Then
                Return m_SupportApiList.Contains("AppReqGetSMime")
            End If
            Return False
        End Function

        ''' <summary>
        ''' Program-key S/MIME retrieval needs both the get-S/MIME API and a protocol version of at
        ''' least 3.02.
        ''' </summary>
        Protected Function isSupportGetSmimeForProramKey() As Boolean
            If Not isSupportGetSmime() Then
                Return False
            End If
            ' The version is packed as Major*100+Minor. For example, 3.2 gives 302 and passes,
            ' while 2.99 gives 299 and fails.
            Dim ver As Integer = (m_OapVersion.Major * 100) + m_OapVersion.Minor
            '3.02以降ならやってもよいことにする
            If ver >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same list lookup as isSupportGetSmime, but for the set-S/MIME action.
        ''' </summary>
        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList IsNot Nothing Then
                Return m_SupportApiList.Contains("AppReqSetSMime")
            End If
            Return False
        End Function

        ''' <summary>
        ''' Mirrors isSupportGetSmimeForProramKey for the set action, with the same 302 threshold.
        ''' </summary>
        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If Not isSupportSetSmime() Then
                Return False
            End If
            Dim ver As Integer = (m_OapVersion.Major * 100) + m_OapVersion.Minor
            '3.02以降ならやってもよいことにする
            If ver >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same list lookup, for the delete-S/MIME action.
        ''' </summary>
        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList IsNot Nothing Then
                Return m_SupportApiList.Contains("AppReqDeleteSMime")
            End If
            Return False
        End Function

        ''' <summary>
        ''' Box support equals the presence of an installed HDD. No try block is used here, so a
        ''' missing object in the path raises an exception to the caller.
        ''' </summary>
        Protected Function isSupportBox() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' Any major version of 3 or higher qualifies, whatever the minor number is.
        ''' </summary>
        Protected Function IsSupportReferLicence() As Boolean
            If m_OapVersion.Major >= 3 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Decides whether a single address entry can be used on this device, based on its SendMode
        ''' string. Email, Ftp and Smb always qualify, the fax and box modes depend on device flags,
        ''' and any other string returns False.
        ''' </summary>
        Protected Function isSupportedSendMode(ByVal abbr As CAbbr) As Boolean
            Dim sendMode As String = abbr.SendConfiguration.AddressInfo.SendMode
            Select Case sendMode
                Case "Email"
                    Return True

                Case "Ftp"
                    Return True

                Case "Smb"
                    Return True

                Case "Fax"
                    ' Select Case does not fall through in VB. When this flag is False, control
                    ' leaves the Select block and reaches the final Return False.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        Return True
                    End If

                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    End If

                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    End If

                Case "IPAddressFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
                        Return True
                    End If

                ' All three box modes use the same HDD-installed test as isSupportBox.
                Case "Box"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If

                Case "BoxBody"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If

                Case "BoxFiery"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                ' Unknown or empty SendMode values are rejected here.
                Case Else
                    '不明なタイプ. とりあえずfalseを返す.
                    Return False
            End Select
            ' Reached only by the device-dependent cases whose flag is False.
            Return False
        End Function

        ''' <summary>
        ''' Unlike isSupportAbbr, this check has no try block, so a conversion failure or a missing
        ''' object raises an exception to the caller.
        ''' </summary>
        Protected Function isSupportGroupAbbr() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        ''' <summary>
        ''' Same as isSupportGroupAbbr, but for program keys. An exception here also reaches the
        ''' caller.
        ''' </summary>
        Protected Function isSupportProgramKey() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' Fetches program-key configuration through the same SetAddressConfiguration parser,
        ''' writing into the same Address object that GetAbbrConfiguration fills.
        ''' </summary>
        Public Function GetProgramKeyConfiguration() As Boolean

            Dim req As String
            req = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)

            'リクエスト送信
            Dim recvXml As String
            Dim apiver As Integer
            Dim authkind As Integer = 0
            Dim timeout As Integer = 0
            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", req)
                recvXml = m_Req.Request("AppReqGetProgramKeyConfiguration", authkind, timeout, req)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", recvXml)
                m_Response = recvXml

                '通信成功の時
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    '正常に取得ができた時の処理
                    '取得できた内容をもとにデバイス情報(CDevice)を更新する
                    If Not CMessageUtility.SetAddressConfiguration(recvXml, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    '■通信失敗の時
                    'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "GetAbbr"
        ''' <summary>
        ''' アドレス帳取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbr() As Boolean

            ' When the address book is unsupported or its configuration is unreadable, the method
            ' returns True without touching AbbrCollection.
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim wellUse As String = "None"
            Dim apiExtend As String = "false"

            'リクエストメッセージ作成
            Dim req As String

            'リクエスト送信
            Dim recvXml As String
            Dim authkind As Integer = 0
            Dim timeout As Integer = 1000
            ' Page size for the offset-list requests. A page can hold up to 100 entries, and the
            ' loop below requests at most 20 pages.
            Dim obtainCondition As Integer = 100
            Try
                'まず1から最大登録数までのインデックスリストを用意
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection
                Dim ext As Integer = 0
                Dim count As Integer = 0
                Dim total As Integer = 0

                ' Pre-fills the collection with one default entry per slot, numbered 1 through
                ' MaxValue, so that SetAbbrList has every slot available to fill. A non-numeric
                ' MaxValue makes Integer.Parse throw, and the method returns False. A MaxValue of
                ' 0 adds nothing.
                For count = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    Dim newAbbr As New CAbbr
                    newAbbr.SetDefault(True)
                    newAbbr.AbbrNo = count.ToString()
                    ' A copy of newAbbr is stored rather than newAbbr itself.
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(newAbbr.Copy)
                Next

                ' The pages run over offsets 1, 101, 201 and so on, up to 1901, so at most 2000
                ' entries are ever requested.
                For ext = 1 To 20

                    ' The Start value is (ext-1)*100+1. For example, ext=3 gives Start 201 and
                    ' Length 100.
                    req = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse>" & _
                    "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition>" & _
                    "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition>" & _
                    "</AppReqGetAbbr>", m_AuthKey, wellUse, apiExtend, ((ext - 1) * obtainCondition) + 1, obtainCondition)

                    myLogger.XmlLog("GetAbbr_In", req)
                    recvXml = m_Req.Request("AppReqGetAbbr", authkind, timeout, req)
                    myLogger.XmlLog("GetAbbr_Out", recvXml)
                    m_Response = recvXml

                    '通信成功の時
                    If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                        '正常に取得ができた時の処理
                        '取得できた内容をもとにデバイス情報(CDevice)を更新する
                        total = CMessageUtility.SetAbbrList(recvXml, m_MessageNamespace, _
                                                            m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' A short page ends the loop. For example, with 250 entries the pages
                        ' return 100, 100 and then 50, and the third page stops it. A page of
                        ' exactly 100 always triggers one more request.
                        If total < obtainCondition Then
                            'データが取得数より小さければ取得を終了する.
                            Exit For
                        End If
                    Else
                        '■通信失敗の時
                        'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                        m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                        GetOpenApiError()
                        ' A fault on any page returns at once. Entries already merged from earlier
                        ' pages stay in the collection, and the box linking below is skipped.
                        Return False
                    End If
                Next
                'BOXがサポートされている場合はBOX番号に対応するアドレス帳データを検索することができる
                If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                    'アドレス帳とボックスとのひも付け
                    CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
            Catch ex As Exception
                ' Parse, request or linking exceptions all end in False, and m_Fault is not set.
                Return False
            End Try
            Return True
        End Function
#End Region


#Region "GetAbbrSmime"
        ''' <summary>
        ''' アドレス帳Smime取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrSmime() As Boolean
            ' Depends on GetAbbr having filled AbbrCollection and its IsSmimeExist flags. If the
            ' collection is Nothing, the Count access throws and the method returns False.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportGetSmime() Then
                Return True
            End If
            Dim authKind As Integer = 0
            Dim timeout As Integer = 1000
            Dim retSts As Boolean = False
            Dim currentAbbr As CAbbr
            Dim recvXml As String
            Dim req As String
            Dim SmimeFile As String = ""
            Try
                ' Only entries flagged IsSmimeExist cause a request. When no entry is flagged, the
                ' result is True with no traffic at all.
                For dex As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    currentAbbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection(dex)
                    If currentAbbr.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' The temp file name combines the entry number with m_rnd.Next(), for
                            ' example abbrsmimetemp_12_<n>.bin, so repeated or concurrent fetches
                            ' avoid reusing a name. Any stale file with that name is removed
                            ' first.
                            SmimeFile = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", currentAbbr.AbbrNo, m_rnd.Next())
                            If System.IO.File.Exists(SmimeFile) Then
                                System.IO.File.Delete(SmimeFile)
                            End If

                            '送られてくるBINARY DATAが1MB以下の場合HTTP BODYに格納する
                            ''リクエストメッセージ作成
                            req = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                "<AddressType>{1}</AddressType>" & _
                                                "<AddressNo>{2}</AddressNo>" & _
                                                "</AppReqGetSMime>", m_AuthKey, "Abbr", currentAbbr.AbbrNo)
                            'リクエスト送信
                            myLogger.XmlLog("GetAbbrSmime_In", req)
                            ' This overload also takes the file path, and the binary attachment of
                            ' the reply is expected in that file, which SetAbbrSmime then reads.
                            recvXml = m_Req.Request("AppReqGetSMime", authKind, timeout, req, SmimeFile, retSts)
                            myLogger.XmlLog("GetAbbrSmime_Out", recvXml)
                            m_Response = recvXml
                            '添付ファイルが作成されていることを前提とする
                            myLogger.log(SmimeFile, "GetAbbrSmime_AttachmentFile", "")
                            ' An ack passes the reply and the file to SetAbbrSmime. Its return
                            ' value is not checked, so a parse failure still lets the loop
                            ' continue.
                            If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then

                                '正常に取得ができた時の処理
                                '取得できた内容をもとにデバイス情報(CDevice)を更新する
                                CMessageUtility.SetAbbrSmime(recvXml, m_MessageNamespace, _
                                                            SmimeFile, currentAbbr)
                            Else
                                '■通信失敗の時
                                'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                                log("Get_SMIME", False)
                                m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                                GetOpenApiError()
                                ' The first failing entry stops the whole walk. Entries before it
                                ' keep the S/MIME data already set, and the entries after it are
                                ' never requested.
                                Return False
                            End If
                        Catch ex As Exception
                            Return False
                        Finally
                            ' Runs on success, failure and exception alike, so no temp file
                            ' outlives its single request.
                            If System.IO.File.Exists(SmimeFile) Then
                                System.IO.File.Delete(SmimeFile)
                            End If
                        End Try
                    End If
                Next

                ' The success log is written once, after every flagged entry has been processed.
                log("Get_SMIME", True)
                currentAbbr = Nothing
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "GetAbbrPhoto"
        ''' <summary>
        ''' アドレス帳写真取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrPhoto() As Boolean
            ' Same walk as GetAbbrSmime, but for photos, gated on the photo API being present. It
            ' also requires AbbrCollection to be filled by GetAbbr first.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportPhotoData() Then
                Return True
            End If
            Dim authKind As Integer = 0
            Dim timeout As Integer = 1000
            Dim retSts As Boolean = False
            Dim recvXml As String
            Dim req As String
            Dim PhotoFile As String = ""
            Try
                For dex As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    Dim currentAbbr As CAbbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection(dex)
                    If currentAbbr.SendConfiguration.AddressInfo.IsPhotoExist Then
                        Try
                            ' The temp file name follows the same entry-number-plus-random
                            ' pattern, with its own prefix.
                            PhotoFile = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", currentAbbr.AbbrNo, m_rnd.Next())

                            If System.IO.File.Exists(PhotoFile) Then
                                System.IO.File.Delete(PhotoFile)
                            End If
                            '送られてくるBINARY DATAが1MB以下の場合HTTP BODYに格納する
                            ''リクエストメッセージ作成
                            req = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                "<AddressKind>Public</AddressKind>" & _
                                                "<AddressNo>{1}</AddressNo>" & _
                                                "</AppReqGetPhotoData>", m_AuthKey, currentAbbr.AbbrNo)
                            'リクエスト送信
                            myLogger.XmlLog("GetAbbrPhoto_In", req)
                            recvXml = m_Req.Request("AppReqGetPhotoData", authKind, timeout, req, PhotoFile, retSts)
                            myLogger.XmlLog("GetAbbrPhoto_Out", recvXml)
                            m_Response = recvXml
                            '添付ファイルが作成されていることを前提とする
                            myLogger.log(PhotoFile, "GetAbbrPhoto_AttachmentFile", "")
                            If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then

                                '正常に取得ができた時の処理
                                '取得できた内容をもとにデバイス情報(CDevice)を更新する
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                CMessageUtility.SetAbbrPhoto(recvXml, m_MessageNamespace, _
                                                            PhotoFile, currentAbbr)
                            Else
                                '■通信失敗の時
                                'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                                GetOpenApiError()
                                ' The first photo failure aborts the loop, and earlier entries
                                ' keep their photos.
                                Return False
                            End If
                        Catch ex As Exception
                            Return False
                        Finally
                            ' The temp file is always deleted once its single request finishes,
                            ' whatever the outcome.
                            If System.IO.File.Exists(PhotoFile) Then
                                System.IO.File.Delete(PhotoFile)
                            End If
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "GetProgramKeySmime"
        ''' <summary>
        ''' プログラムキーSmime取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeySmime() As Boolean
            ' Gated on address-book support plus the program-key S/MIME check, which requires
            ' version 3.02 or later. It walks ProgramKeyCollection, which must already be filled
            ' by other code, and a Nothing collection ends in False.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportGetSmimeForProramKey() Then
                Return True
            End If
            Dim authKind As Integer = 0
            Dim timeout As Integer = 1000
            Dim retSts As Boolean = False
            Dim recvXml As String
            Dim req As String
            Dim SmimeFile As String = ""
            Try
                For dex As Integer = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    Dim currentProgramKey As CProgramKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(dex)
                    If currentProgramKey.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' Uses the same temp-file pattern, keyed on KeyNo with its own prefix.
                            SmimeFile = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", currentProgramKey.KeyNo, m_rnd.Next())
                            If System.IO.File.Exists(SmimeFile) Then
                                System.IO.File.Delete(SmimeFile)
                            End If

                            '送られてくるBINARY DATAが1MB以下の場合HTTP BODYに格納する
                            ''リクエストメッセージ作成
                            req = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                "<AddressType>ProgramKey</AddressType>" & _
                                                "<AddressNo>{1}</AddressNo>" & _
                                                "</AppReqGetSMime>", m_AuthKey, currentProgramKey.KeyNo)
                            'リクエスト送信
                            myLogger.XmlLog("GetProgramKeySmime_In", req)
                            recvXml = m_Req.Request("AppReqGetSMime", authKind, timeout, req, SmimeFile, retSts)
                            myLogger.XmlLog("GetProgramKeySmime_Out", recvXml)
                            m_Response = recvXml
                            '添付ファイルが作成されていることを前提とする
                            myLogger.log(SmimeFile, "GetProgramKeySmime_AttachmentFile", "")
                            If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then

                                '正常に取得ができた時の処理
                                '取得できた内容をもとにデバイス情報(CDevice)を更新する
                                log("GetProgramKeySmime", True, currentProgramKey.KeyNo)
                                CMessageUtility.SetProgramKeySmime(recvXml, m_MessageNamespace, _
                                                            SmimeFile, currentProgramKey)
                            Else
                                '■通信失敗の時
                                'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                                log("GetProgramKeySmime", False, currentProgramKey.KeyNo)
                                m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                                GetOpenApiError()
                                ' A failing key aborts the remaining keys.
                                Return False
                            End If
                        Catch ex As Exception
                            Return False
                        Finally
                            If System.IO.File.Exists(SmimeFile) Then
                                System.IO.File.Delete(SmimeFile)
                            End If
                        End Try
                    End If
                Next
            Catch ex As Exception
                Return False
            Finally
            End Try

            Return True
        End Function
#End Region


#Region "常にエントリー情報を取得"
        ''' <summary>
        ''' アドレス帳取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrForEntryConfirm() As Boolean

            ' Sends a single one-entry address request, starting at offset 1. Unlike GetAbbr, it
            ' does not clear or pre-fill AbbrCollection, so SetAbbrList merges the reply into
            ' whatever the collection already holds.
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim wellUse As String = "None"
            Dim apiExtend As String = "false"

            'リクエストメッセージ作成
            Dim req As String

            'リクエスト送信
            Dim recvXml As String
            Dim authkind As Integer = 0
            Dim timeout As Integer = 1000
            ' A Length of 1 with Start 1 limits the reply to at most one entry.
            Dim obtainCondition As Integer = 1
            Try

                Dim total As Integer = 0

                req = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                "<AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse>" & _
                "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition>" & _
                "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition>" & _
                "</AppReqGetAbbr>", m_AuthKey, wellUse, apiExtend, 1, obtainCondition)

                myLogger.XmlLog("GetAbbrForEntryConfirm_In", req)
                recvXml = m_Req.Request("AppReqGetAbbr", authkind, timeout, req)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", recvXml)
                m_Response = recvXml

                '通信成功の時
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    '正常に取得ができた時の処理
                    '取得できた内容をもとにデバイス情報(CDevice)を更新する
                    total = CMessageUtility.SetAbbrList(recvXml, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    '■通信失敗の時
                    'OAPIは通信失敗/成功に関らず必ずHTTPステータス200で返ってくる
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    ' On a fault, m_Fault is set and GetOpenApiError is called, just as in the
                    ' other request methods.
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
#End Region

    End Class
End Namespace
