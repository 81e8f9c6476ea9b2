' Exchanges VLAN address-book data with the device through XML requests sent by m_Req.Request,
' each with NetworkType "NW2" and authenticated by m_AuthKey. GetProgramKeyVLAN rebuilds the VLAN
' program-key collection with default slots and then merges up to four pages of device results
' into it. The two S/MIME getters walk collections that are already loaded and fetch each
' certificate through a temporary attachment file, so GetProgramKeySmimeVLAN must run after
' GetProgramKeyVLAN. The Regist and Write methods send one item per request, raise
' NowExcutingStatus for progress, and stop at the first response that is not an ack. Each method
' returns True without sending anything when its feature is not supported, and each one leaves the
' last raw reply in m_Response and any parsed fault in m_Fault.
#Region "Imports"

Imports System.IO
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger

#End Region

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Protected Member"

#End Region

#Region "Public Event"
#End Region

        ''' <summary>
        ''' Returns True when program keys are not supported on the VLAN side. It returns False on a
        ''' non-ack reply or on any exception, and True once paging ends normally.
        ''' </summary>
        Public Function GetProgramKeyVLAN() As Boolean

            If isSupportProgramKeyVLAN() = False Then
                Return True
            End If

            Dim str As String = ""
            Dim strMessage As String = ""

            Dim isSameOne As Integer = 0

            ' Page size for each request, and also the threshold used to detect the last page.
            Dim rowPerPage As Integer = 100

            ' Passed to m_Req.Request with every page request.
            Dim maxOffset As Integer = 1000

            Try
                '先にCollectionをインスタンス化する
                Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection = Nothing
                ' The collection is replaced before any request is sent, so earlier contents are
                ' discarded even if a later request fails.
                Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection = New CProgramKeyCollection

                Dim maxItemTemp As Integer
                Try
                    ' MaxValue sets how many default slots are created. A null or non-numeric
                    ' value makes the parse throw, which leaves 0 slots, so the collection starts
                    ' empty before paging.
                    maxItemTemp = Int32.Parse(Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    maxItemTemp = 0
                End Try

                '初期値設定
                For i As Integer = 1 To maxItemTemp
                    ' Every slot starts from SetDefault(True). For A4 or Sparrow devices the
                    ' original-size defaults are then adjusted; if both flags were set, the
                    ' Sparrow call would run second.
                    Dim _tmp As New CProgramKey
                    _tmp.SetDefault(True)
                    If Me.m_targetDevice.IsA4Device Then
                        _tmp.ScanConfiguration.OriginalSize.SetDefaultForA4()
                    End If
                    If Me.m_targetDevice.IsSparrowDevice Then
                        _tmp.ScanConfiguration.OriginalSize.SetDefaultForSparrow()
                    End If
                    ' Slot numbers are offset by 400 and stored as text. For example, with
                    ' MaxValue "3" the keys are "401", "402" and "403".
                    _tmp.KeyNo = (i + 400).ToString
                    ' The value returned by _tmp.Copy is what enters the collection, and a fresh
                    ' _tmp is created on each pass.
                    Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.Add(_tmp.Copy)
                Next

                ' Page counter from 1 to 4. It also drives the Start offset, so no more than four
                ' pages are requested.
                Dim CountforOpenAPI As Integer = 1
                ' Start is (CountforOpenAPI - 1) * 100 + 1, which gives 1, 101, 201 and 301, each
                ' with Length 100. At most 400 entries are fetched, even if the device holds more.
                While CountforOpenAPI <= 4

                    ''4回までOpenAPIを実行する

                    str = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition><NetworkType>{4}</NetworkType></AppReqGetProgramKey>" _
                    , m_AuthKey _
                    , (CountforOpenAPI - 1) * rowPerPage + 1 _
                    , rowPerPage _
                    , "Send" _
                    , "NW2" _
                    )

                    ' The request and the reply are both logged as XML under the "_SendVLAN" tags.
                    myLogger.XmlLog("GetProgramKey_SendVLAN_In", str)
                    strMessage = m_Req.Request("AppReqGetProgramKey", isSameOne, maxOffset, str)
                    myLogger.XmlLog("GetProgramKey_SendVLAN_Out", strMessage)

                    Me.m_Response = strMessage

                    ' SetProgramKeyList merges the page into the collection and returns a count. A
                    ' count below 100 means the device has no more data, so the loop ends early. A
                    ' full fourth page ends the loop through the counter instead.
                    If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                        '取得したデータ数が1ページ分より少なければ、そこで終了する
                        If CMessageUtility.SetProgramKeyList(strMessage, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) < rowPerPage Then
                            Exit While
                        End If
                    Else
                        ' On a non-ack reply the fault is parsed into m_Fault and GetOpenApiError
                        ' is called before returning False. Entries merged from earlier pages stay
                        ' in the collection.
                        m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If

                    CountforOpenAPI += 1
                End While


                Return True
            Catch ex As Exception

                ' Exceptions from parsing, logging or the request all end here as False, and
                ' m_Fault is not updated.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Needs both VLAN abbreviation support and S/MIME read support; without either it returns
        ''' True. It reads the B02VLAN abbreviation collection as already loaded and sends one
        ''' request for each entry whose address info reports an S/MIME certificate.
        ''' </summary>
        Public Function GetAbbrSmimeVLAN() As Boolean

            If isSupportAbbrVLAN() = False Then
                Return True
            End If
            If isSupportGetSmime() = False Then
                Return True
            End If

            Dim str As String = ""
            Dim _targetAbbr As CAbbr

            Dim strMessage As String = ""
            Dim isSameOne As Integer = 0
            Dim isAck As Boolean = False


            ' Passed to every S/MIME request, as in GetProgramKeyVLAN.
            Dim maxOffset As Integer = 1000
            Dim filename As String = ""

            Try

                ' If AbbrCollection is Nothing, the Count access throws and the outer Catch
                ' returns False.
                For index As Integer = 0 To Me.m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Count - 1

                    _targetAbbr = Me.m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection(index)

                    ' Entries without IsSmimeExist are skipped without any request.
                    If _targetAbbr.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' The temporary path combines the abbreviation number with the value
                            ' from m_rnd.Next(). For example, AbbrNo 5 gives
                            ' "abbrsmimetemp_5_<n>.bin" under m_DataFolder. Any file already at
                            ' that path is deleted before the request.
                            filename = String.Format(Me.m_DataFolder + "\abbrsmimetemp_{0}_{1}.bin", _targetAbbr.AbbrNo, m_rnd.Next())
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If

                            str = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo><NetworkType>{3}</NetworkType></AppReqGetSMime>", m_AuthKey, "Abbr", _targetAbbr.AbbrNo, "NW2")
                            myLogger.XmlLog("GetAbbrSmimeVLAN_In", str)
                            ' The same filename is passed to the request and later to
                            ' SetAbbrSmime, which receives it together with the reply after an
                            ' ack.
                            strMessage = m_Req.Request("AppReqGetSMime", isSameOne, maxOffset, str, filename, isAck)
                            myLogger.XmlLog("GetAbbrSmimeVLAN_Out", strMessage)
                            ' "myLogger.log" records the attachment path under
                            ' "GetAbbrSmime_AttachmentFile".
                            Me.m_Response = strMessage
                            '3.拡張
                            myLogger.log(filename, "GetAbbrSmime_AttachmentFile", "")

                            ' After an ack, SetAbbrSmime stores the result on _targetAbbr, the
                            ' entry inside the device collection.
                            If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                                CMessageUtility.SetAbbrSmime(strMessage, m_MessageNamespace, filename, _targetAbbr)
                            Else
                                ' The failure is logged before the fault is parsed. One failing
                                ' entry stops the loop, and later entries are not requested.
                                log("Get_SMIME", False)
                                m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                                Me.GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception for one entry ends the whole method with False. The
                            ' Finally block below still removes that entry's temporary file.
                            Return False
                        Finally

                            ' The Finally block runs on every exit from the inner Try, including
                            ' both Return False paths, so no attachment file is kept after its
                            ' entry.
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If
                        End Try
                    End If
                Next

                ' A single success line is logged, and only after every S/MIME entry succeeded.
                log("Get_SMIME", True)

                _targetAbbr = Nothing

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Mirrors GetAbbrSmimeVLAN for program keys. It is gated by program-key support and by the
        ''' program-key S/MIME check, and it walks the collection that GetProgramKeyVLAN rebuilds.
        ''' </summary>
        Public Function GetProgramKeySmimeVLAN() As Boolean

            If isSupportProgramKeyVLAN() = False Then
                Return True
            End If
            If isSupportGetSmimeForProramKey() = False Then
                Return True
            End If

            Dim str As String = ""
            Dim _target As CProgramKey

            Dim strMessage As String = ""
            Dim isSameOne As Integer = 0
            Dim isAck As Boolean = False


            Dim maxOffset As Integer = 1000

            Dim filename As String = ""

            Try

                ' A Nothing collection makes Count throw, which the outer Catch turns into False.
                For index As Integer = 0 To Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.Count - 1

                    _target = Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection(index)

                    If _target.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try

                            ' The name uses KeyNo and the m_rnd.Next() value. For example, key
                            ' "401" gives "progsmimetemp_401_<n>.bin".
                            filename = String.Format(Me.m_DataFolder + "\progsmimetemp_{0}_{1}.bin", _target.KeyNo, m_rnd.Next())
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If

                            ' AddressType is fixed to "ProgramKey" here, while the abbreviation
                            ' version passes "Abbr".
                            str = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo><NetworkType>{2}</NetworkType></AppReqGetSMime>", m_AuthKey, _target.KeyNo, "NW2")
                            myLogger.XmlLog("GetProgramKeySmimeVLAN_In", str)
                            strMessage = m_Req.Request("AppReqGetSMime", isSameOne, maxOffset, str, filename, isAck)
                            myLogger.XmlLog("GetProgramKeySmimeVLAN_Out", strMessage)
                            Me.m_Response = strMessage
                            '3.拡張
                            myLogger.log(filename, "GetProgramKeySmime_AttachmentFile", "")

                            If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                                ' Unlike the abbreviation version, success and failure are logged
                                ' per key with its KeyNo. Success is logged before
                                ' SetProgramKeySmime stores the result on _target.
                                log("GetProgramKeySmime", True, _target.KeyNo)
                                CMessageUtility.SetProgramKeySmime(strMessage, m_MessageNamespace, filename, _target)
                            Else
                                log("GetProgramKeySmime", False, _target.KeyNo)
                                m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                                Me.GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            Return False
                        Finally
                            ' Same cleanup as the abbreviation getter: the temporary file is
                            ' removed however the inner Try exits.
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends each abbreviation in abbrList as its own request with ArraySize 1. Entries flagged
        ''' as failed during job execution are skipped. It returns False at the first non-ack reply
        ''' or exception, so earlier items stay written. bActiveJobChk is only read here.
        ''' </summary>
        Public Function RegistAbbrVLAN(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean

            If isSupportAbbrVLAN() = False Then
                Return True
            End If

            Dim str As String = ""
            Dim strMessage As String = ""

            Dim isSameOne As Integer = 0
            Dim isOverWrite As Boolean = True
            Dim isAuto As Boolean = False

            Dim targetAbbr As CAbbr

            Dim strAbbrMessage As String

            Dim abbrCount As Integer = 0

            ' The progress text is the resource message followed by the position and the total.
            ' For example, the third of 25 items shows msg & "3/25".
            Dim msg As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            Dim msgNo As Integer = 0
            Dim msgNoEnd As String = "/" & abbrList.Count

            Try

                For idx As Integer = 0 To abbrList.Count - 1

                    RaiseEvent NowExcutingStatus(msg & (idx + 1) & msgNoEnd)

                    targetAbbr = abbrList(idx)
                    msgNo = msgNo + 1

                    ' The matching entry in DeviceDataVLAN (not DeviceDataB02VLAN) is found by
                    ' AbbrNo, and its IsWriteFailDuringJobExecution flag is copied onto the item
                    ' being sent. The first match wins; with no match, the item keeps its own
                    ' flag.
                    For deviceIdx As Integer = 0 To Me.m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Count - 1
                        If Me.m_targetDevice.DeviceDataVLAN.Address.AbbrCollection(deviceIdx).AbbrNo = targetAbbr.AbbrNo Then
                            targetAbbr.IsWriteFailDuringJobExecution = Me.m_targetDevice.DeviceDataVLAN.Address.AbbrCollection(deviceIdx).IsWriteFailDuringJobExecution
                            Exit For
                        End If
                    Next

                    ' Skipped items send nothing and do not add to abbrCount, but msgNo has
                    ' already been incremented for them.
                    If targetAbbr.IsWriteFailDuringJobExecution = False Then '前回失敗したものはスキップする
                        ' msgNo counts every item, including skipped ones. The 700 ms pause
                        ' happens before items 20, 40, 60 and so on, and only when that item is
                        ' actually sent; if item 20 is skipped, no pause occurs.
                        If msgNo Mod 20 = 0 Then
                            Thread.Sleep(700)
                        End If

                        ' The single abbreviation body is built by
                        ' GetAbbrMessageForMaintenanceAppend and placed inside AbbrList with
                        ' ArraySize 1.
                        strAbbrMessage = CMessageUtility.GetAbbrMessageForMaintenanceAppend(targetAbbr, m_MessageNamespace)

                        ' With bActiveJobChk True the request carries ActiveJobCheck "true" and no
                        ' lock key. Otherwise it carries m_LockKey. Auto and OverWrite are sent as
                        ' lowercase "false" and "true".
                        If bActiveJobChk Then
                            str = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList><NetworkType>{6}</NetworkType></AppReqSetAbbrList>",
                                                        Me.m_AuthKey,
                                                        isAuto.ToString.ToLower,
                                                        isOverWrite.ToString.ToLower,
                                                        "true", 1, strAbbrMessage,
                                                        "NW2")
                        Else
                            str = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList><NetworkType>{6}</NetworkType></AppReqSetAbbrList>",
                                                        Me.m_AuthKey,
                                                        isAuto.ToString.ToLower,
                                                        isOverWrite.ToString.ToLower,
                                                        m_LockKey, 1, strAbbrMessage,
                                                        "NW2")
                        End If

                        myLogger.XmlLog("RegistAbbrVLAN_In", str)
                        ' The value 1000 is passed here directly, in the position where the
                        ' getters pass maxOffset.
                        strMessage = m_Req.Request("AppReqSetAbbrList", isSameOne, 1000, str)
                        myLogger.XmlLog("RegistAbbrVLAN_Out", strMessage)

                        Me.m_Response = strMessage

                        If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                            abbrCount = abbrCount + 1
                            log("RegistAbbr", True, targetAbbr.Name)
                            ' GetFailedAbbrForAll is given the reply and the DeviceDataVLAN
                            ' collection, the same collection the lookup above reads flags from.
                            ' Whatever it changes there is therefore seen by the skip check for
                            ' later items.
                            CMessageUtility.GetFailedAbbrForAll(strMessage, m_MessageNamespace, Me.m_targetDevice.DeviceDataVLAN.Address.AbbrCollection)

                        Else
                            ' Fault parsing and GetOpenApiError are wrapped so that an error in
                            ' them still reaches the failure log and Return False.
                            Try
                                m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception

                            End Try

                            If m_Fault IsNot Nothing Then
                                Dim innerFaultDetail As String = m_Fault.detail.Result.ErrorDetails
                            End If


                            log("RegistAbbr", False, targetAbbr.Name)
                            Return False
                        End If
                    End If
                Next

                Return True

            Catch ex As Exception
                ' An exception is logged with the text "Exception" in place of the item name.
                log("RegistAbbr", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends each group from grpList in its own request, with the same ActiveJobCheck or
        ''' LockKey choice as RegistAbbrVLAN. There is no skip check and no periodic pause, and the
        ''' first non-ack reply returns False.
        ''' </summary>
        Public Function RegistGroupAbbrVLAN(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean

            If isSupportGroupAbbrVLAN() = False Then
                Return True
            End If

            Dim str As String = ""
            Dim strMessage As String = ""

            Dim isSameOne As Integer = 0
            Dim isOverWrite As Boolean = True
            Dim isAuto As Boolean = False

            Dim targetGroupAbbr As CGroupAbbr

            Dim strGroupAbbrMessage As String

            Dim abbrCount As Integer = 0

            Dim msg As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            Dim msgNo As Integer = 0
            Dim msgNoEnd As String = "/" & grpList.Count

            Try

                For idx As Integer = 0 To grpList.Count - 1

                    RaiseEvent NowExcutingStatus(msg & (idx + 1) & msgNoEnd)

                    targetGroupAbbr = grpList.Item(idx)
                    msgNo = msgNo + 1

                    ' The body from GetGroupAbbrMessage is inserted directly after the lock or
                    ' active-job element, without an ArraySize wrapper.
                    strGroupAbbrMessage = CMessageUtility.GetGroupAbbrMessage(targetGroupAbbr, m_MessageNamespace)


                    If bActiveJobChk Then

                        str = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}<NetworkType>{5}</NetworkType></AppReqSetGroupAbbr>",
                                            Me.m_AuthKey,
                                            isAuto.ToString.ToLower,
                                            isOverWrite.ToString.ToLower,
                                            "true",
                                            strGroupAbbrMessage,
                                            "NW2")
                    Else
                        str = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetGroupAbbr>",
                                            Me.m_AuthKey,
                                            isAuto.ToString.ToLower,
                                            isOverWrite.ToString.ToLower,
                                            m_LockKey,
                                            strGroupAbbrMessage,
                                            "NW2")
                    End If

                    myLogger.XmlLog("RegistGroupAbbrVLAN_In", str)
                    ' Uses the same fixed 1000 argument as the abbreviation writer.
                    strMessage = m_Req.Request("AppReqSetGroupAbbr", isSameOne, 1000, str)
                    myLogger.XmlLog("RegistGroupAbbrVLAN_Out", strMessage)

                    Me.m_Response = strMessage

                    ' Only an ack counts as success. Nothing is read back from the reply here.
                    If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                        abbrCount = abbrCount + 1
                        log("RegistGroupAbbr", True, targetGroupAbbr.Name)
                    Else
                        ' As in RegistAbbrVLAN, failures inside fault handling are swallowed so
                        ' the method still logs the failure and returns False.
                        Try
                            m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        If m_Fault IsNot Nothing Then
                            Dim innerFaultDetail As String = m_Fault.detail.Result.ErrorDetails
                        End If


                        log("RegistGroupAbbr", False, targetGroupAbbr.Name)
                        Return False
                    End If

                Next

                Return True

            Catch ex As Exception
                ' Unlike the other writers, an exception here returns False without writing a log
                ' line.
                Return False
            Finally
                targetGroupAbbr = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Sends each program key from pgList in its own AppReqSetProgramKey request. It follows
        ''' the same lock-or-active-job pattern and stops at the first non-ack reply.
        ''' </summary>
        Public Function RegistProgramKeyVLAN(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean

            '設定を送信する
            If isSupportProgramKeyVLAN() = False Then
                Return True
            End If

            ' isMactAddress is evaluated once, and the same result is passed to
            ' GetProgramKeyMessage for every key.
            Dim IsMact As Boolean = isMactAddress()

            Dim str As String = ""
            Dim strMessage As String = ""

            Dim isSameOne As Integer = 0
            Dim isOverWrite As Boolean = True
            Dim isAuto As Boolean = False

            Dim idx As Integer

            Dim targetProgramKey As CProgramKey

            Dim strPgMessage As String

            Dim _installdeKeyCount As Integer = 0

            Dim msg As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
            Dim msgNo As Integer = 0
            Dim msgNoEnd As String = "/" & pgList.Count

            Try

                For idx = 0 To pgList.Count - 1

                    RaiseEvent NowExcutingStatus(msg & (idx + 1) & msgNoEnd)

                    targetProgramKey = pgList.Item(idx)
                    msgNo = msgNo + 1


                    ' The program-key body depends on the IsMact result as well as on the key
                    ' itself.
                    strPgMessage = CMessageUtility.GetProgramKeyMessage(targetProgramKey, m_MessageNamespace, IsMact)


                    If bActiveJobChk Then
                        ' Unlike the group request, this one begins with RequestItem "ProgramKey",
                        ' the same element the getter sends.
                        str = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}<NetworkType>{5}</NetworkType></AppReqSetProgramKey>",
                                            Me.m_AuthKey,
                                            isAuto.ToString.ToLower,
                                            isOverWrite.ToString.ToLower,
                                            "true",
                                            strPgMessage,
                                            "NW2")
                    Else
                        str = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetProgramKey>",
                                            Me.m_AuthKey,
                                            isAuto.ToString.ToLower,
                                            isOverWrite.ToString.ToLower,
                                            m_LockKey,
                                            strPgMessage,
                                            "NW2")
                    End If


                    myLogger.XmlLog("RegistProgramKeyVLAN_In", str)
                    strMessage = m_Req.Request("AppReqSetProgramKey", isSameOne, 1000, str)
                    myLogger.XmlLog("RegistProgramKeyVLAN_Out", strMessage)

                    Me.m_Response = strMessage

                    If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                        ' _installdeKeyCount counts the acknowledged keys.
                        _installdeKeyCount = _installdeKeyCount + 1
                        log("RegistProgramKey", True, targetProgramKey.Name)
                    Else
                        ' Any exception raised while reading the fault is ignored, so the failure
                        ' is always logged by key name before returning.
                        Try
                            m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        If m_Fault IsNot Nothing Then

                            Dim innerFaultDetail As String = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistProgramKey", False, targetProgramKey.Name)
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Exceptions are logged under "RegistProgramKey" with the text "Exception".
                log("RegistProgramKey", False, "Exception")
                Return False
            Finally
                targetProgramKey = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Writes the certificates in SMimeList one request at a time, each with an attachment
        ''' file. It returns True without any request or progress event when abbreviations or S/MIME
        ''' writing are unsupported, or when the list is Nothing or empty. AddressType comes from
        ''' each setting rather than being fixed.
        ''' </summary>
        Public Function WriteAbbrSmimeVLAN(ByVal SMimeList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
            '書き込みSMimeCollectionがなければ終了
            If isSupportAbbrVLAN() = False Then
                Return True
            End If
            If isSupportSetSmime() = False Then
                Return True
            End If
            If SMimeList Is Nothing Then
                Return True
            End If
            ' The Nothing check comes first, so Count is only read on an existing list.
            If SMimeList.Count = 0 Then
                Return True
            End If

            Dim targetSmime As CSMimeSetting
            Dim strMessage As String

            Dim str As String
            Dim certFile As String
            Dim certSize As Integer = 0

            Dim isSameOne As Integer = 0
            Dim isAttach As Boolean = False
            Dim count As Integer = 0

            Dim msg As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            Dim msgNo As Integer = 0
            ' Progress uses the same "position/total" format as the other writers.
            Dim msgNoEnd As String = "/" & SMimeList.Count
            Try
                For i As Integer = 0 To SMimeList.Count - 1

                    RaiseEvent NowExcutingStatus(msg & (i + 1) & msgNoEnd)

                    targetSmime = SMimeList.Item(i)

                    ' The name appends the m_rnd.Next() value straight after AddressNo with no
                    ' separator; AddressNo 12 and 345 give "abbrcerttemp_12345.bin". certSize is
                    ' passed to MakeAttachDataFile along with the CertData, and its value after
                    ' that call is what CertSize reports.
                    certFile = String.Format(m_DataFolder + "\abbrcerttemp_{0}{1}.bin", targetSmime.AddressNo, m_rnd.Next())
                    '証明書データを添付ファイルに書き込む
                    CMessageUtility.MakeAttachDataFile(certFile, targetSmime.CertData, certSize)

                    ' Same ActiveJobCheck or LockKey choice as the other writers; only this
                    ' element differs between the two strings.
                    If bActiveJobChk Then
                        str = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize><NetworkType>{5}</NetworkType></AppReqSetSMime>", Me.m_AuthKey, "true", targetSmime.AddressType, targetSmime.AddressNo, certSize, "NW2")
                    Else
                        str = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize><NetworkType>{5}</NetworkType></AppReqSetSMime>", Me.m_AuthKey, Me.m_LockKey, targetSmime.AddressType, targetSmime.AddressNo, certSize, "NW2")
                    End If

                    myLogger.XmlLog("WriteAbbrSmimeVLAN_In", str)
                    ' isAttach is set to True before every request and passed with certFile to
                    ' m_Req.Request.
                    isAttach = True
                    strMessage = m_Req.Request("AppReqSetSMime", isSameOne, 1000, str, certFile, isAttach)
                    myLogger.XmlLog("WriteAbbrSmimeVLAN_Out", strMessage)

                    Me.m_Response = strMessage

                    '3.拡張
                    myLogger.log(certFile, "WriteAbbrSmime_AttachmentFile", "")

                    ' The attachment is deleted immediately after the request, before the ack
                    ' check, so it is removed on both success and failure. Errors while deleting
                    ' are ignored.
                    Try
                        '添付ファイルを削除する
                        If System.IO.File.Exists(certFile) Then
                            System.IO.File.Delete(certFile)
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each ack is logged with the address number and counted.
                    If CMessageUtility.IsAck(strMessage, m_MessageNamespace) Then
                        log("Regist_SMIME", True, targetSmime.AddressNo)
                        count = count + 1
                    Else

                        ' Fault parsing errors are swallowed here as well, so the failure log and
                        ' Return False always follow a non-ack reply.
                        Try
                            m_Fault = CMessageUtility.GetFault(strMessage, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        If m_Fault IsNot Nothing Then
                            Dim innerFaultDetail As String = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        log("Regist_SMIME", False, targetSmime.AddressNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception also tries to delete the current attachment file. This covers
                ' failures that happen before the normal deletion step, and any error during that
                ' cleanup is ignored.
                Dim exstr As String = ex.Message
                log("WriteAbbrSmime", False, "Exception")
                Try
                    If System.IO.File.Exists(certFile) Then
                        System.IO.File.Delete(certFile)
                    End If
                Catch
                End Try
                Return False
            Finally
                targetSmime = Nothing
            End Try

        End Function

    End Class

End Namespace
