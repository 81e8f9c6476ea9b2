' Reads address book data and device capabilities from a device through XML request and reply
' messages, and writes changed program page names back. Each request method builds an XML string,
' logs it, sends it through m_Req.Request, logs the reply and keeps it in m_Response. On a reply
' that is not an ACK, the method stores the fault in m_Fault, calls GetOpenApiError and returns
' False. Parsed results go into m_targetDevice.DeviceDataB02, where the support checks read them
' again. GetAbbr sizes its list from the Address object that GetAbbrConfiguration fills, and the
' S/MIME and photo passes walk the collection GetAbbr builds. When a feature is unsupported, these
' methods return True so that a caller's sequence can continue.
#Region "Imports"

Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.Message
Imports DRADEVIO.bt.psa.v4.Logger
Imports DRADEVIO.OpenAPISDK.CardPluginLibrary
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Extention
Imports DRADEVIO.bt.psa.v4.Interface
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV521.ConvertUtility

#End Region

#Region "Namespace"

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "CSdkSequence - Variable"
#Region "Data Info"

#End Region
#End Region

#Region "CSdkSequence - Event"

#End Region

#Region "CSdkSequence - Function"


#Region "Authentication"

#End Region

#Region "Device"


        ''' <summary>
        ''' Sends only the program page names that differ from the copy read back from the device.
        ''' Returns True without sending anything when the API list lacks AppReqSetProgramPageName
        ''' or there is no local list, so devices without the feature pass this step.
        ''' </summary>
        Function WriteProgramPageName() As Boolean
            If m_SupportApiList.Contains("AppReqSetProgramPageName") = False Then
                Return True
            End If

            Dim i As Integer = 0

            '-----TimeOut Setting(Start)-----

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 0

            '-----TimeOut Setting(End)-----

            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            ' strMsg and strMax build a progress text for each entry that is sent. For a list of
            ' 10, the entry at i = 2 is shown as strMsg followed by "3/10".
            Dim strMsg = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            Dim strMax As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count

            Try
                ' Entries are paired by index: item i of DeviceData is compared with item i of
                ' DeviceDataB02. Only unequal pairs cause a request, so unchanged names cost no
                ' round trip.
                For i = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i)) Then
                        RaiseEvent NowExcutingStatus(strMsg & (i + 1) & strMax)

                        Dim pageName As DataObjectV521.Device.Address.Parameter.CProgramPageName
                        ' The name goes through CMessageUtility.ToSafeHtml before it is placed in
                        ' the Name element, so characters such as < or & in a page name do not
                        ' break the XML. The index and both keys are inserted as they are.
                        pageName = m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
                        '-----Make XML Request(Start)-----

                        Dim req = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                            "<Index>{1}</Index>" & _
                                                            "<Name>{2}</Name>" & _
                                                            "<LockKey>{3}</LockKey></AppReqSetProgramPageName>", _
                                                            m_AuthKey, _
                                                            pageName.Index, _
                                                            CMessageUtility.ToSafeHtml( pageName.Name ), _
                                                            m_LockKey)

                        ' The request is logged before sending and the reply after it arrives, the
                        ' same pattern that every request in this file follows.
                        myLogger.XmlLog("WriteProgramPageName_In", req)
                        Dim res As String = m_Req.Request( _
                                                        "AppReqSetProgramPageName", _
                                                        tmo_count, _
                                                        tmo_inc, _
                                                        req)
                        myLogger.XmlLog("WriteProgramPageName_Out", res)

                        '-----Make XML Request(End)-----

                        m_Response = res

                        '-----Receive XML Response(End)-----

                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            log("WriteProgramPageName", True)

                        Else

                            ' The first rejected entry ends the loop with False. Entries before it
                            ' have already been written to the device and are not undone.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            '-----Get Open API Error Message(Start)-----
                            GetOpenApiError()
                            log("WriteProgramPageName", False)
                            Return False
                            '-----Get Open API Error Message(Start)-----
                        End If
                        pageName = Nothing
                    End If
                Next

                ' True here means every differing entry was acknowledged, or that no entry
                ' differed.
                Return True

            Catch ex As Exception
                ' An exception from any step, the comparison included, is logged under the same
                ' name and reported as False.
                log("WriteProgramPageName", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Asks the device which authentication methods it offers. This request carries no operator
        ''' key. On an ACK, the reply is parsed into DeviceDataB02.Authentication.AuthCapability.
        ''' </summary>
        Function GetAuthCapability() As Boolean

            '-----Make XML Request(Start)-----
            Dim req As String = "<AppReqGetAuthCapability />"
            '-----Make XML Request(End)-----

            '-----TimeOut Setting(Start)-----

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 0

            '-----TimeOut Setting(End)-----

            Try
                myLogger.XmlLog("GetAuthCapability_In", req)

                Dim res As String = m_Req.Request( _
                                                "AppReqGetAuthCapability", _
                                                tmo_count, _
                                                tmo_inc, _
                                                req)
                myLogger.XmlLog("GetAuthCapability_Out", res)

                '-----Receive XML Response(End)-----

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' If the parser reports failure, the method returns False even though the
                    ' device acknowledged the request, and m_Fault is left as it was.
                    If Not CMessageUtility.SetAuthCapability(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    '-----Get Open API Error Message(Start)-----
                    GetOpenApiError()
                    '-----Get Open API Error Message(Start)-----
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions return False without logging and without touching m_Fault, so m_Fault
                ' can still hold an earlier fault.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the address book configuration and hands the reply to SetAddressConfiguration with
        ''' DeviceDataB02.Address. GetAbbr and isSupportAbbr both read AbbrConfiguration from that
        ''' same Address object.
        ''' </summary>
        Function GetAbbrConfiguration() As Boolean

            '-----Make XML Request(Start)-----
            Dim req = String.Format("<AppReqGetAbbrConfiguration>" & _
                                     "<OperatorInfo>" & _
                                     "<AuthKey>{0}</AuthKey>" & _
                                     "</OperatorInfo>" & _
                                     "</AppReqGetAbbrConfiguration>", _
                                     m_AuthKey)
            '-----Make XML Request(End)-----

            '-----TimeOut Setting(Start)-----

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 0

            '-----TimeOut Setting(End)-----

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", req)

                Dim res As String = m_Req.Request(
                                                "AppReqGetAbbrConfiguration",
                                                tmo_count,
                                                tmo_inc,
                                                req)
                myLogger.XmlLog("GetAbbrConfiguration_Out", res)

                '-----Receive XML Response(End)-----

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' A parser failure is returned as False even after an ACK, and m_Fault is not
                    ' set in that case.
                    If Not CMessageUtility.SetAddressConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    '-----Get Open API Error Message(Start)-----
                    GetOpenApiError()
                    '-----Get Open API Error Message(Start)-----
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Converts AbbrConfiguration.Support to Boolean. Any exception, whether from a missing
        ''' object on the path or from a value Convert.ToBoolean cannot read, counts as not
        ''' supported. Every address book read in this file returns True early when this is False,
        ''' so the feature is treated as absent rather than failed.
        ''' </summary>
        Protected Function isSupportAbbr() As Boolean
            Try
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return (False)
            End Try
        End Function

        ''' <summary>
        ''' A missing API list counts as unsupported. Otherwise photo support is judged only by
        ''' whether AppReqSetPhotoData is listed, and GetAbbrPhoto uses this result to decide
        ''' whether it reads photos at all.
        ''' </summary>
        Protected Function isSupportPhotoData() As Boolean
            ' 対応APIリスト
            If m_SupportApiList Is Nothing Then
                Return (False)
            End If

            ' PhotoDataをサポ〜ト
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        ''' <summary>
        ''' A missing API list counts as unsupported. Otherwise the result is whether AppReqGetSMime
        ''' is listed.
        ''' </summary>
        Protected Function isSupportGetSmime() As Boolean
            ' 対応APIリスト
            If m_SupportApiList Is Nothing Then
                Return (False)
            End If

            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function

        ''' <summary>
        ''' Needs both AppReqGetSMime in the API list and an API version of at least 302 when folded
        ''' to Major * 100 + Minor. For example, 3.2 gives 302 and passes, 3.1 gives 301 and fails,
        ''' and 4.0 gives 400 and passes.
        ''' </summary>
        Protected Function isSupportGetSmimeForProramKey() As Boolean
            ' 対応APIリスト
            Dim result = isSupportGetSmime()
            If result = False Then
                Return result
            End If
            If (m_OapVersion.Major * 100 + m_OapVersion.Minor) >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same pattern as the get check, applied to AppReqSetSMime.
        ''' </summary>
        Protected Function isSupportSetSmime() As Boolean
            ' 対応APIリスト
            If m_SupportApiList Is Nothing Then
                Return (False)
            End If
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        ''' <summary>
        ''' Same rule as isSupportGetSmimeForProramKey, applied to the set API: it must be listed
        ''' and the folded version must be 302 or more.
        ''' </summary>
        Protected Function isSupportSetSmimeForProramKey() As Boolean
            ' 対応APIリスト
            Dim result = isSupportSetSmime()
            If result = False Then
                Return result
            End If
            If (m_OapVersion.Major * 100 + m_OapVersion.Minor) >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' A missing API list counts as unsupported. Otherwise AppReqDeleteSMime must be listed.
        ''' </summary>
        Protected Function isSupportDeleteSmime() As Boolean
            ' 対応APIリスト
            If m_SupportApiList Is Nothing Then
                Return (False)
            End If

            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        ''' <summary>
        ''' Box support is tied to an installed hard disk. There is no guard here, so a missing
        ''' object on the path raises an exception to the caller.
        ''' </summary>
        Protected Function isSupportBox() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        ''' <summary>
        ''' Reads the device flag directly, with no API list or version condition.
        ''' </summary>
        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' Only the major version counts, so 3.0 and higher pass and any 2.x fails whatever its
        ''' minor number.
        ''' </summary>
        Protected Function IsSupportReferLicence() As Boolean
            If m_OapVersion.Major >= 3 Then
                Return True
            Else
                Return (False)
            End If
        End Function

        ''' <summary>
        ''' Email, Ftp and Smb are always accepted. Each fax mode needs its own device flag, and the
        ''' three Box modes all need an installed hard disk. A mode whose flag is off falls out of
        ''' the Select to the final Return False, so "Ifax" on a device without Internet fax gives
        ''' False. Any other string, Nothing included, goes to Case Else.
        ''' </summary>
        Protected Function isSupportedSendMode(ByVal abbr As DataObjectV521.Device.Address.CAbbr) As Boolean
            Select Case abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return True
                Case "Ftp"
                    Return True
                Case "Smb"
                    Return True
                Case "Fax"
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
                Case Else
                    Return False
            End Select
            ' Reached only when a mode that needs a device capability finds that capability
            ' missing.
            Return False
        End Function

        ''' <summary>
        ''' Unlike isSupportAbbr, this has no Try, so an unreadable Support value raises an
        ''' exception to the caller instead of returning False.
        ''' </summary>
        Protected Function isSupportGroupAbbr() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        ''' <summary>
        ''' Same conversion as isSupportGroupAbbr, applied to ProgramKeyConfiguration, with
        ''' exceptions passed on to the caller.
        ''' </summary>
        Protected Function isSupportProgramKey() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function


        ''' <summary>
        ''' Reads the program key configuration. The reply goes through the same
        ''' SetAddressConfiguration call as in GetAbbrConfiguration, into the same
        ''' DeviceDataB02.Address object.
        ''' </summary>
        Function GetProgramKeyConfiguration() As Boolean

            '-----Make XML Request(Start)-----
            Dim req = String.Format("<AppReqGetProgramKeyConfiguration>" & _
                                     "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                     "</AppReqGetProgramKeyConfiguration>", _
                                                         m_AuthKey)
            '-----Make XML Request(End)-----

            '-----TimeOut Setting(Start)-----

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 0

            '-----TimeOut Setting(End)-----

            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", req)

                Dim res As String = m_Req.Request( _
                                                "AppReqGetProgramKeyConfiguration", _
                                                tmo_count, _
                                                tmo_inc, _
                                                req)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", res)

                '-----Receive XML Response(End)-----

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' A parser failure returns False with m_Fault unchanged.
                    If Not CMessageUtility.SetAddressConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    '-----Get Open API Error Message(Start)-----
                    GetOpenApiError()
                    '-----Get Open API Error Message(Start)-----
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds the local address book. The collection is replaced with MaxValue default
        ''' entries numbered from "1" upward, then filled page by page from the device. When the
        ''' address book is unsupported, the method returns True and the previous collection stays
        ''' as it was.
        ''' </summary>
        Function GetAbbr() As Boolean
            '○ サポート時のみ情報を取得する
            ' Get情報を定義
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim cnt As Integer
            Dim photoExistsCount As Integer
            Dim abbr As DataObjectV521.Device.Address.CAbbr
            ' The search key "None" and WellUse "false" are sent on every page, so each page is
            ' selected only by its offset.
            Dim searchKey = "None"
            Dim req As String
            Dim res As String
            Dim maxWildCard As String = "false"
            Dim tmo_count As Integer = 0
            ' Every page request passes 1000 as the second timeout argument, while the
            ' configuration reads pass 0.
            Dim tmo_inc As Integer = 1000
            ' Page size. Together with the 20-page loop, it caps one read at 2000 entries.
            Dim listObtainCount As Integer = 100
            Dim loopIndex As Integer

            Try
                '-----Clear Abbr(Start)-----
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                '-----Clear Abbr(End)-----

                '-----Create Abbr(Start)-----
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New DataObjectV521.Device.Address.CAbbrCollection

                ' Integer.Parse throws for a MaxValue that is not an integer, and the Catch turns
                ' that into False. A MaxValue of "0" leaves the collection empty, but the pages
                ' are still requested.
                For cnt = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)

                    ' Each slot starts from SetDefault(True) with its number set, so all slots
                    ' exist before any reply is parsed into the collection.
                    abbr = New DataObjectV521.Device.Address.CAbbr
                    abbr.SetDefault(True)
                    abbr.AbbrNo = cnt.ToString

                    '-----Create Abbr(End)-----

                    '-----Set Abbr to m_targetDevice.DeviceDataB02.Address.AbbrCollection(Start)-----
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy)
                    '-----Set Abbr to m_targetDevice.DeviceDataB02.Address.AbbrCollection(End)-----

                Next


                ' Page n starts at offset (n - 1) * 100 + 1. So page 1 asks for entries 1 to 100,
                ' page 3 for 201 to 300, and page 20 for 1901 to 2000.
                For loopIndex = 1 To 20
                    ' リクエストメッセージの作成
                    req = String.Format("<AppReqGetAbbr>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<AbbrListCondition>" & _
                                        "<SearchKey>{1}</SearchKey>" & _
                                        "<WellUse>{2}</WellUse>" & _
                                        "<ObtainCondition>" & _
                                        "<Type>OffsetList</Type>" & _
                                        "<OffsetRange>" & _
                                        "<Start>{3}</Start>" & _
                                        "<Length>{4}</Length>" & _
                                        "</OffsetRange>" & _
                                        "</ObtainCondition>" & _
                                        "<BackUp>true</BackUp>" & _
                                        "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                                        "</AbbrListCondition>" & _
                                        "</AppReqGetAbbr>", _
                                         m_AuthKey, _
                                         searchKey, _
                                         maxWildCard, _
                                         ((loopIndex - 1) * listObtainCount) + 1, _
                                         listObtainCount)


                    myLogger.XmlLog("GetAbbr_In", req)

                    ' リクエスト送信
                    res = m_Req.Request("AppReqGetAbbr", _
                                        tmo_count, _
                                        tmo_inc, _
                                        req)

                    myLogger.XmlLog("GetAbbr_Out", res)


                    '-----Receive XML Response(Start)-----

                    m_Response = res

                    ' m_Response is overwritten on each page, so after the loop it holds the reply
                    ' of the last page read.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        ' The count returned by SetAbbrList is compared with the page size. A
                        ' value below 100 is taken as a short, final page and ends the loop. A
                        ' full 100 leads to the next page, up to the twentieth.
                        photoExistsCount = CMessageUtility.SetAbbrList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        If (photoExistsCount < listObtainCount) Then
                            Exit For
                        End If
                    Else

                        ' A rejected page returns False at once, and entries parsed from earlier
                        ' pages stay in the collection.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        '-----Get Open API Error Message(Start)-----
                        GetOpenApiError()
                        '-----Get Open API Error Message(Start)-----
                        Return False
                    End If
                Next

                ' Box names are applied to the address entries only when a user box list has
                ' already been read into DeviceBox. Otherwise this step is skipped.
                If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                    CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True
            Catch ex As Exception
                ' Any exception, including one from parsing MaxValue, returns False and can leave
                ' the collection partly filled.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the S/MIME data of each address entry flagged IsSmimeExist, with one request per
        ''' entry. It walks the collection built by GetAbbr and returns True at once when either the
        ''' address book or AppReqGetSMime is unsupported.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportGetSmime() = False Then
                Return True
            End If

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 1000
            Dim reqBody As Boolean = False

            Dim abbr As DataObjectV521.Device.Address.CAbbr
            Dim attachmentFilepath As String = ""
            Try

                Try
                    Dim index As Integer
                    ' A missing AbbrCollection makes this line throw, and the outer Catch returns
                    ' False.
                    For index = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                        abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(index)

                        '-----Check if SMIME exist (Start)-----

                        If abbr.SendConfiguration.AddressInfo.IsSmimeExist = False Then
                            Continue For
                        End If

                        '-----Check if SMIME exist (End)-----

                        ' 指定したインデックスのアドレス帳を取得
                        Try
                            ' 添付ファイルのファイル名を指定
                            attachmentFilepath = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)

                            '-----Delete Temp File(Start)-----

                            If File.Exists(attachmentFilepath) Then
                                ' The file name joins the entry number with m_rnd.Next, so entry
                                ' 12 gives abbrsmimetemp_12_ followed by a random number in
                                ' m_DataFolder. A leftover file with that name is removed before
                                ' the request.
                                File.Delete(attachmentFilepath)
                            End If

                            '-----Delete Temp File(End)-----

                            '-----Make XML Request(Start)-----

                            Dim req = String.Format("<AppReqGetSMime>" & _
                                                    "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<AddressType>{1}</AddressType>" & _
                                                    "<AddressNo>{2}</AddressNo>" & _
                                                    "</AppReqGetSMime>", _
                                                    m_AuthKey, _
                                                    "Abbr", _
                                                    abbr.AbbrNo)

                            myLogger.XmlLog("GetAbbrSmime_In", req)
                            ' The path is passed to the request together with the XML. After an
                            ' ACK, the same path goes to SetAbbrSmime along with the reply and
                            ' this entry.
                            Dim res As String = m_Req.Request("AppReqGetSMime", _
                                                            tmo_count, _
                                                            tmo_inc, _
                                                            req, _
                                                            attachmentFilepath, _
                                                            reqBody)
                            myLogger.XmlLog("GetAbbrSmime_Out", res)

                            '-----Make XML Request(End)-----

                            '-----Receive XML Response(Start)-----

                            m_Response = res
                            ' The file path is logged on every attempt, before the ACK check.
                            myLogger.log(attachmentFilepath, "GetAbbrSmime_AttachmentFile", "")

                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                                CMessageUtility.SetAbbrSmime(res, m_MessageNamespace, attachmentFilepath, abbr)

                            Else
                                ' A rejected entry stops the whole pass with False. The Finally
                                ' below still deletes this entry's file, and entries already read
                                ' keep their data.
                                log("Get_SMIME", False)
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                                '-----Get Open API Error Message(Start)-----
                                GetOpenApiError()
                                '-----Get Open API Error Message(Start)-----
                                Return False
                            End If

                        Catch ex As Exception
                            log("Get_SMIME", False)
                        Finally

                            ' This runs on success, on Return False and after a logged
                            ' exception, so a temporary file never outlives one entry. A failure
                            ' on one entry is logged and the loop moves on to the next one.
                            If File.Exists(attachmentFilepath) Then
                                File.Delete(attachmentFilepath)
                            End If

                        End Try

                    Next
                    ' Success is logged even if individual entries threw inside the inner Try,
                    ' were logged as failures and were skipped.
                    log("Get_SMIME", True)
                    abbr = Nothing

                    Return True
                Catch ex As Exception
                    Return False
                End Try

            Finally
            End Try

        End Function

        ''' <summary>
        ''' Uses the same per-entry pattern as GetAbbrSmime, for photos. Only entries flagged
        ''' IsPhotoExist are requested, with AddressKind Public and the entry number, and each reply
        ''' is passed with its file path to SetAbbrPhoto. It runs only when both the address book
        ''' and photo data are supported.
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportPhotoData() = False Then
                Return True
            End If

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 1000
            Dim reqBody As Boolean = False

            Dim abbr As DataObjectV521.Device.Address.CAbbr
            Dim attachmentFilepath As String = ""
            Try

                Try
                    Dim index As Integer
                    For index = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                        abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(index)

                        '-----Check if photo exist (Start)-----

                        If abbr.SendConfiguration.AddressInfo.IsPhotoExist = False Then
                            Continue For
                        End If

                        '-----Check if photo exist (End)-----

                        ' 指定したインデックスのアドレス帳を取得
                        Try
                            ' 添付ファイルのファイル名を指定
                            attachmentFilepath = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)

                            '-----Delete Temp File(Start)-----

                            If File.Exists(attachmentFilepath) Then
                                ' For example, entry 5 gives abbrphototemp_5_ followed by a random
                                ' number, and any leftover file with that name is removed first.
                                File.Delete(attachmentFilepath)
                            End If

                            '-----Delete Temp File(End)-----

                            '-----Make XML Request(Start)-----
                            Dim req = String.Format("<AppReqGetPhotoData>" & _
                                                    "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<AddressKind>Public</AddressKind>" & _
                                                    "<AddressNo>{1}</AddressNo>" & _
                                                    "</AppReqGetPhotoData>", _
                                                     m_AuthKey, _
                                                     abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrPhoto_In", req)

                            Dim res As String = m_Req.Request("AppReqGetPhotoData", _
                                                            tmo_count, _
                                                            tmo_inc, _
                                                            req, _
                                                            attachmentFilepath, _
                                                            reqBody)
                            myLogger.XmlLog("GetAbbrPhoto_Out", res)

                            '-----Make XML Request(End)-----

                            '-----Receive XML Response(Start)-----

                            m_Response = res
                            myLogger.log(attachmentFilepath, "GetAbbrPhoto_AttachmentFile", "")

                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                ' Success is logged before SetAbbrPhoto runs. If SetAbbrPhoto then
                                ' throws, the Catch logs a failure for the same entry and the loop
                                ' moves on.
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))

                                CMessageUtility.SetAbbrPhoto(res, m_MessageNamespace, attachmentFilepath, abbr)

                            Else
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))

                                ' The first rejected entry returns False. Photos already read for
                                ' earlier entries stay on their entries.
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                                '-----Get Open API Error Message(Start)-----
                                GetOpenApiError()
                                '-----Get Open API Error Message(Start)-----
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                        Finally
                            ' This runs after success, after Return False and after a logged
                            ' exception. A failing entry is skipped, and the loop continues.
                            If File.Exists(attachmentFilepath) Then
                                File.Delete(attachmentFilepath)
                            End If
                        End Try
                    Next
                    ' Entries skipped after exceptions show only in the log, because the result is
                    ' True once the loop finishes.
                    Return True

                Catch ex As Exception
                    Return False
                End Try

            Finally

            End Try

        End Function

        ''' <summary>
        ''' Fetches S/MIME data for program keys flagged IsSmimeExist, using AddressType ProgramKey
        ''' and the key number. It is gated by isSupportAbbr and by isSupportGetSmimeForProramKey,
        ''' so it also needs a folded API version of 302 or more. It walks
        ''' DeviceDataB02.Address.ProgramKeyCollection.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportGetSmimeForProramKey() = False Then
                Return True
            End If

            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 1000
            Dim reqBody As Boolean = False

            Dim programkey As DataObjectV521.Device.Address.CProgramKey
            Dim attachmentFilepath As String = ""
            Try

                Try
                    Dim index As Integer
                    ' A missing ProgramKeyCollection throws here, and the outer Catch returns
                    ' False.
                    For index = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                        programkey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(index)

                        '-----Check if SMIME exist (Start)-----
                        If programkey.SendConfiguration.AddressInfo.IsSmimeExist = False Then
                            Continue For
                        End If

                        '-----Check if SMIME exist (End)-----

                        ' 指定したインデックスのアドレス帳を取得
                        Try
                            ' 添付ファイルのファイル名を指定
                            attachmentFilepath = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", programkey.KeyNo, m_rnd.Next)

                            '-----Delete Temp File(Start)-----

                            If File.Exists(attachmentFilepath) Then
                                ' For example, key 7 gives progsmimetemp_7_ followed by a random
                                ' number, and any leftover file with that name is removed first.
                                File.Delete(attachmentFilepath)
                            End If

                            '-----Delete Temp File(End)-----

                            '-----Make XML Request(Start)-----

                            Dim req = String.Format("<AppReqGetSMime>" & _
                                                    "<OperatorInfo>" & _
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<AddressType>{1}</AddressType>" & _
                                                    "<AddressNo>{2}</AddressNo>" & _
                                                    "</AppReqGetSMime>", _
                                                    m_AuthKey, _
                                                    "ProgramKey", _
                                                    programkey.KeyNo)

                            myLogger.XmlLog("GetProgramKeySmime_In", req)
                            Dim res As String = m_Req.Request("AppReqGetSMime", _
                                                            tmo_count, _
                                                            tmo_inc, _
                                                            req, _
                                                            attachmentFilepath, _
                                                            reqBody)
                            myLogger.XmlLog("GetProgramKeySmime_Out", res)

                            '-----Make XML Request(End)-----

                            '-----Receive XML Response(Start)-----

                            m_Response = res
                            myLogger.log(attachmentFilepath, "GetProgramKeySmime_AttachmentFile", "")

                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                ' Both the success and failure logs carry the key number, so the
                                ' log shows which key each result belongs to.
                                log("GetProgramKeySmime", True, programkey.KeyNo)

                                CMessageUtility.SetProgramKeySmime(res, m_MessageNamespace, attachmentFilepath, programkey)

                            Else
                                log("GetProgramKeySmime", False, programkey.KeyNo)

                                ' A rejected key ends the pass with False, after the Finally has
                                ' removed its file.
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                                '-----Get Open API Error Message(Start)-----
                                GetOpenApiError()
                                '-----Get Open API Error Message(Start)-----
                                Return False
                            End If

                        Catch ex As Exception
                            ' An exception on one key is logged with its number, and the loop
                            ' continues with the next key.
                            log("GetProgramKeySmime", False, programkey.KeyNo)
                        Finally

                            ' Finally runs on every exit from this key's Try, so each temporary
                            ' file is removed whether the key succeeded, was rejected or threw.
                            If File.Exists(attachmentFilepath) Then
                                File.Delete(attachmentFilepath)
                            End If

                        End Try

                    Next
                    ' Returns True once the loop ends, even if some keys were skipped after
                    ' exceptions.
                    Return True
                Catch ex As Exception
                    Return False
                End Try

            Finally
            End Try

        End Function

#Region "GetAbbr for Entry Confirm"

        ''' <summary>
        ''' Sends a single AppReqGetAbbr that asks for one entry at offset 1, the same message
        ''' GetAbbr sends for each page. Unlike GetAbbr, it does not rebuild the collection. The
        ''' reply is parsed into whatever DeviceDataB02.Address.AbbrCollection currently holds.
        ''' </summary>
        Function GetAbbrForEntryConfirm() As Boolean
            '○ サポート時のみ情報を取得する
            ' Get情報を定義
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim searchKey As String = "None"
            Dim req As String
            Dim res As String
            Dim maxWildCard As String = "false"
            Dim tmo_count As Integer = 0
            Dim tmo_inc As Integer = 1000

            Dim wk As Integer


            Try

                '-----Make XML Request(Start)-----

                req = String.Format("<AppReqGetAbbr>" & _
                                    "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<AbbrListCondition>" & _
                                      "<SearchKey>{1}</SearchKey>" & _
                                        "<WellUse>{2}</WellUse>" & _
                                        "<ObtainCondition>" & _
                                            "<Type>OffsetList</Type>" & _
                                            "<OffsetRange>" & _
                                                "<Start>{3}</Start>" & _
                                                "<Length>{4}</Length>" & _
                                            "</OffsetRange>" & _
                                        "</ObtainCondition>" & _
                                        "<BackUp>true</BackUp>" & _
                                        "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                                    "</AbbrListCondition>" & _
                                    "</AppReqGetAbbr>", _
                                     m_AuthKey, _
                                     searchKey, _
                                      maxWildCard, _
                                     "1", _
                                     "1")
                ' The two literal "1" arguments fill Start and Length, so only the first entry is
                ' requested.
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", req)

                ' Uses the same timeout arguments as GetAbbr, 0 and 1000.
                res = m_Req.Request("AppReqGetAbbr", _
                                    tmo_count, _
                                    tmo_inc, _
                                    req)

                '-----Make XML Request(End)-----

                '-----Receive XML Response(Start)-----

                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", res)
                m_Response = res

                '-----Check ACK Response(Start)-----

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    '-----Get Abbr from XML Response(Start)-----
                    wk = CMessageUtility.SetAbbrList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)

                Else
                    ' A rejected reply stores its fault and returns False, and the collection is
                    ' left untouched.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                    '-----Get Open API Error Message(Start)-----
                    GetOpenApiError()
                    '-----Get Open API Error Message(Start)-----
                    Return False
                End If

                '-----Check ACK Response(End)-----

                '-----Receive XML Response(End)-----
                Return True

            Catch ex As Exception
                ' Exceptions return False with no log entry and no change to m_Fault.
                Return False

            Finally
            End Try
        End Function

#End Region

#End Region

#End Region
    End Class

End Namespace
#End Region
