Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPI
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports System.IO

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Manager.Job
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Manager
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Manager.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Registration
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Template
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Manager.Job
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Manager
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Manager.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Registration
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Template
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "Members"
#End Region

        ''' <summary>
        ''' Masks the AuthKey for logging. Only the exact "&lt;AuthKey&gt;value&lt;/AuthKey&gt;"
        ''' element is replaced. If the text or the key is empty, the text is returned unchanged.
        ''' </summary>
        Private Function MaskAuthKey(ByVal text As String) As String
            If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return text
            End If
            Return text.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>")
        End Function

        ''' <summary>
        ''' Reads the program-key configuration into DeviceDataB02.Address. GetAbbr, GetGroupAbbr
        ''' and GetProgramKey size their prefilled collections from the MaxValue fields in that
        ''' object.
        ''' </summary>
        Public Function GetProgramKeyConfiguration() As Boolean
            '================================
            '--- Control Parameter for RequestCommonly ---
            Dim cmdHeader As String
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            '================================

            cmdHeader = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)
            timeoutMiliSecond = 0
            startMiliSecond = 0

            ' Any exception returns False without setting m_Fault. m_Fault is set only when the
            ' device answers with a fault.
            Try
                '================================
                ' Execute Appsender by RequestCommonly
                myLogger.XmlLog("GetProgramKeyConfiguration_In", MaskAuthKey(cmdHeader))
                '実行タイムアウト,開始タイムアウトをセットしたい場合はm_Req.Request("Command", 実行タイムアウト値(ミリ秒(ms)), 開始タイムアウト値(ミリ秒(ms)), "XML形式のコマンド")のように設定する
                Dim ResBody As String = m_Req.Request("AppReqGetProgramKeyConfiguration", timeoutMiliSecond, startMiliSecond, cmdHeader)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", ResBody)
                m_Response = ResBody
                '================================

                'Call method: IsAck(レスポンス,NameSpace)
                If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                    'Ack
                    'Call method: SetAddressConfiguration(レスポンス,NameSpace,Address)  

                    If Not CMessageUtility.SetAddressConfiguration(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        ' An Ack whose body SetAddressConfiguration cannot apply is reported as
                        ' False, with no fault recorded.
                        Return False
                    End If
                Else
                    'Fault
                    'Call method: GetFault(レスポンス,NameSpace)
                    m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds AbbrCollection from scratch and then fills it page by page from the device. If
        ''' the device does not support abbreviated addresses, this returns True so a chain of steps
        ''' keeps going.
        ''' </summary>
        Public Function GetAbbr() As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            '================================
            '--- Check Max value ---
            Dim MaxValue As Integer
            '--- Control Parameters for RequestPaging ---
            Dim rangeLength As Integer
            Dim rangeStart As Integer
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            Dim searchKey As String = "None"
            Dim wellUse As String = "false"
            '================================

            rangeStart = 0
            startMiliSecond = 1000
            ' With 20 pages of 100, at most 2000 entries are requested. Entries beyond that are
            ' never read.
            rangeLength = 100

            Try
                Dim abbrIndex As Integer
                Dim abbr As CAbbr
                ' The old collection is dropped before any request is sent. If a later page fails,
                ' the caller is left with a partly filled list.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection()

                ' One default entry is created for each number from 1 to the configured MaxValue.
                ' Slots the device does not return keep their defaults. A missing or non-numeric
                ' MaxValue makes Integer.Parse throw, and the method returns False.
                For abbrIndex = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    abbr = New CAbbr
                    abbr.SetDefault(True)
                    abbr.AbbrNo = abbrIndex.ToString
                    ' A copy is added, so the working object is not shared with the stored entry.
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy())
                Next

                For i As Integer = 1 To 20
                    ' Offsets are 1-based. For example, page i = 3 with length 100 asks for Start
                    ' 201 and Length 100, which covers entries 201 to 300.
                    Dim cmdHeader As String = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, (i - 1) * rangeLength + 1, rangeLength)

                    '================================
                    ' Execute Appsender by RequestCommonly
                    myLogger.XmlLog("GetAbbr_In", MaskAuthKey(cmdHeader))

                    Dim ResBody As String = m_Req.Request("AppReqGetAbbr", rangeStart, startMiliSecond, cmdHeader)
                    myLogger.XmlLog("GetAbbr_Out", ResBody)
                    m_Response = ResBody
                    '================================

                    'Call method: IsAck(レスポンス,NameSpace)
                    If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                        'Ack
                        'Call method: SetAbbrList(レスポンス,NameSpace,AbbrCollection)
                        MaxValue = CMessageUtility.SetAbbrList(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                    Else
                        'Fault
                        'Call method: GetFault(レスポンス,NameSpace)
                        m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If

                    ' The value from SetAbbrList is treated as the size of the page just read. A
                    ' value below rangeLength ends paging, so a short page counts as the last one.
                    If MaxValue < rangeLength Then
                        Exit For
                    End If
                Next

                ' Box names are merged only after every page is in, and only when a user box list
                ' has been loaded.
                If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                    CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Downloads the S/MIME data for each entry already in AbbrCollection that flags one. It
        ''' works on the collection as it stands, so it belongs after GetAbbr.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If
            If isSupportGetSmime() = False Then
                Return True
            End If

            '================================
            '=====================================================
            '--- Control Parameter for RequestWithHeader ---
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            '--- Control Parameter for GetCmdHeader ---
            Dim Abbr_Index As Integer
            Dim Abbr As CAbbr
            '--- Using Progress,FileNameProgress,CashStatus ---
            Dim IsStartProgress As Boolean
            Dim fileName As String = ""
            '=====================================================
            '================================

            timeoutMiliSecond = 0
            startMiliSecond = 1000
            IsStartProgress = False

            Try
                ' If AbbrCollection is Nothing, the Count access throws, and the outer Catch
                ' returns False.
                For Abbr_Index = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    Abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Abbr_Index)
                    If Abbr.SendConfiguration.AddressInfo.IsSmimeExist = False Then
                        Continue For
                    End If
                    ' An exception while handling one entry is caught and logged here. The loop
                    ' moves on to the next entry, and the entry's temp file is still removed.
                    Try

                        ' The random suffix keeps this file name apart from any earlier run's
                        ' leftovers for the same AbbrNo. An example name is
                        ' abbrsmimetemp_12_<n>.bin inside m_DataFolder.
                        fileName = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", Abbr.AbbrNo, m_rnd.Next())
                        ' The request writes the response payload to fileName, so any file already
                        ' there is removed first.
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If

                        Dim cmdHeader As String = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", m_AuthKey, "Abbr", Abbr.AbbrNo)

                        '================================
                        ' Execute Appsender by RequestCommonly
                        myLogger.XmlLog("GetAbbrSmime_In", MaskAuthKey(cmdHeader))

                        Dim ResBody As String = m_Req.Request("AppReqGetSMime", timeoutMiliSecond, startMiliSecond, cmdHeader, fileName, IsStartProgress)
                        myLogger.XmlLog("GetAbbrSmime_Out", ResBody)
                        m_Response = ResBody
                        '================================

                        'Call method: IsAck(レスポンス,NameSpace)
                        If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                            'Ack
                            'Call method: SetAbbrSmime(レスポンス,NameSpace,FileName,Abbr)
                            CMessageUtility.SetAbbrSmime(ResBody, m_MessageNamespace, fileName, Abbr)
                        Else
                            log("Get_SMIME", False)
                            'Fault
                            'Call method: GetFault(レスポンス,NameSpace)
                            m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                            GetOpenApiError()
                            ' Returning from inside the Try still runs Finally, so the temp file
                            ' is deleted on the fault path too.
                            Return False
                        End If
                    Catch ex As Exception
                        log("Get_SMIME", False)
                    Finally
                        ' Runs on every path out of the inner Try. The downloaded file is deleted
                        ' once SetAbbrSmime has had it.
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If
                    End Try
                Next
                ' Success is logged once for the whole list, not once per entry.
                log("Get_SMIME", True)
                Abbr = Nothing
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same flow as GetAbbrSmime, but for photo data. It only touches entries whose
        ''' IsPhotoExist flag is set.
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean

            If isSupportAbbr() = False Then
                Return True
            End If
            If isSupportPhotoData() = False Then
                Return True
            End If

            '================================
            '=====================================================
            '--- Control Parameter for RequestWithHeader ---
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            '--- Control Parameter for GetCmdHeader ---
            Dim Abbr_Index As Integer
            Dim Abbr As CAbbr
            '--- Using Progress,FileNameProgress,CashStatus ---
            Dim IsStartProgress As Boolean
            Dim fileName As String = ""
            '=====================================================
            '================================

            timeoutMiliSecond = 0
            startMiliSecond = 1000
            IsStartProgress = False

            Try
                For Abbr_Index = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    Abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Abbr_Index)
                    If Abbr.SendConfiguration.AddressInfo.IsPhotoExist = False Then
                        Continue For
                    End If
                    Try
                        fileName = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", Abbr.AbbrNo, m_rnd.Next())
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If

                        ' Photos are requested with AddressKind Public and the entry's AbbrNo as
                        ' AddressNo.
                        Dim cmdHeader As String = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", m_AuthKey, Abbr.AbbrNo)

                        '================================
                        ' Execute Appsender by RequestCommonly
                        myLogger.XmlLog("GetAbbrPhoto_In", MaskAuthKey(cmdHeader))

                        Dim ResBody As String = m_Req.Request("AppReqGetPhotoData", timeoutMiliSecond, startMiliSecond, cmdHeader, fileName, IsStartProgress)
                        myLogger.XmlLog("GetAbbrPhoto_Out", ResBody)
                        m_Response = ResBody
                        '================================

                        'Call method: IsAck(レスポンス,NameSpace)
                        If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                            'Ack
                            'Call method: SetAbbrPhoto(レスポンス,NameSpace,FileName,Abbr)
                            log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                            ' The log line above is written before SetAbbrPhoto reads the file. If
                            ' that call throws, the inner Catch logs the failure after it.
                            CMessageUtility.SetAbbrPhoto(ResBody, m_MessageNamespace, fileName, Abbr)
                        Else
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                            'Fault
                            'Call method: GetFault(レスポンス,NameSpace)
                            m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                            GetOpenApiError()
                            Return False
                        End If
                    Catch ex As Exception
                        log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                    Finally
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If
                    End Try
                Next
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fetches S/MIME data for program keys. It is gated on both abbreviated-address support
        ''' and program-key S/MIME support, and it uses the collection GetProgramKey built.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If
            If isSupportGetSmimeForProramKey() = False Then
                Return True
            End If

            '================================
            '=====================================================
            '--- Control Parameter for RequestWithHeader ---
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            '--- Control Parameter for GetCmdHeader ---
            Dim ProgramKey_Index As Integer
            Dim ProgramKey As CProgramKey
            '--- Using Progress,FileNameProgress,CashStatus ---
            Dim IsStartProgress As Boolean
            Dim fileName As String = ""
            '=====================================================
            '================================

            timeoutMiliSecond = 0
            startMiliSecond = 1000
            IsStartProgress = False

            Try
                ' Entries are matched to the device by KeyNo. The same KeyNo is used for the temp
                ' file name and for AddressNo.
                For ProgramKey_Index = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    ProgramKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(ProgramKey_Index)
                    If ProgramKey.SendConfiguration.AddressInfo.IsSmimeExist = False Then
                        Continue For
                    End If
                    Try
                        fileName = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", ProgramKey.KeyNo, m_rnd.Next())
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If

                        Dim cmdHeader As String = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo></AppReqGetSMime>", m_AuthKey, ProgramKey.KeyNo)

                        '================================
                        ' Execute Appsender by RequestCommonly
                        myLogger.XmlLog("GetProgramKeySmime_In", MaskAuthKey(cmdHeader))

                        Dim ResBody As String = m_Req.Request("AppReqGetSMime", timeoutMiliSecond, startMiliSecond, cmdHeader, fileName, IsStartProgress)
                        myLogger.XmlLog("GetProgramKeySmime_Out", ResBody)
                        m_Response = ResBody
                        '================================
                        'Call method: IsAck(レスポンス,NameSpace)
                        If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                            'Ack
                            'Call method: SetProgramKeySmime(レスポンス,NameSpace,FileName,ProgramKey)
                            log("GetProgramKeySmime", True, ProgramKey.KeyNo)
                            CMessageUtility.SetProgramKeySmime(ResBody, m_MessageNamespace, fileName, ProgramKey)

                        Else
                            log("GetProgramKeySmime", False, ProgramKey.KeyNo)
                            'Fault
                            'Call method: GetFault(レスポンス,NameSpace)
                            m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                            GetOpenApiError()
                            Return False
                        End If
                    Catch ex As Exception
                        log("GetProgramKeySmime", False, ProgramKey.KeyNo)
                    Finally
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If
                    End Try
                Next
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Asks only for entry 1, with Start 1 and Length 1. It is a quick round trip rather than a
        ''' full read.
        ''' </summary>
        Public Function GetAbbrForEntryConfirm() As Boolean

            If isSupportAbbr() = False Then
                Return True
            End If

            '======================================================================================
            '--- Control Parameters for RequestPaging ---
            Dim rangeStart As Integer
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            Dim rangeLength As Integer
            Dim searchKey As String = "None"
            Dim wellUse As String = "false"
            '========================================================================================

            timeoutMiliSecond = 0
            startMiliSecond = 1000
            ' A length of 1 means the response carries at most one entry.
            rangeLength = 1

            Try

                ' Unlike GetAbbr, this does not rebuild AbbrCollection. The single result is
                ' passed to SetAbbrList along with whatever the collection already holds.
                Dim cmdHeader As String = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, 1, rangeLength)

                '================================
                ' Execute Appsender by RequestCommonly
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", MaskAuthKey(cmdHeader))

                Dim ResBody As String = m_Req.Request("AppReqGetAbbr", timeoutMiliSecond, startMiliSecond, cmdHeader)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", ResBody)
                m_Response = ResBody
                '================================

                Dim MaxValue As Integer
                'Call method: IsAck(レスポンス,NameSpace)
                If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                    'Ack
                    'Call method: SetAbbrList(レスポンス,NameSpace,AbbrCollection)
                    MaxValue = CMessageUtility.SetAbbrList(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    'Fault
                    'Call method: GetFault(レスポンス,NameSpace)
                    m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' An Ack is all that is needed for True. The value from SetAbbrList is not
                ' checked.
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds GroupAbbrCollection and then reads the Scan groups followed by the Fax groups
        ''' into that same collection.
        ''' </summary>
        Public Function GetGroupAbbr() As Boolean
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            '================================
            Dim abbr_Index As Integer
            Dim rangeStart As Integer = 0
            Dim MaxValue As Integer
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            ' With 5 pages of 20, each send group is read up to 100 entries. For example, page 2
            ' asks for Start 21 and Length 20.
            Dim rangeLength As Integer = 20
            '================================

            timeoutMiliSecond = 1000

            Try
                Dim groupAbbr As CGroupAbbr

                ' The collection is replaced before any request is sent. A failure partway leaves
                ' it partly filled.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection()

                ' *** Scanネットワークグループアドレス ***
                For abbr_Index = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    groupAbbr = New CGroupAbbr
                    groupAbbr.SetDefault(True)
                    groupAbbr.GroupAbbrNo = abbr_Index.ToString
                    m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(groupAbbr.Copy())
                Next

                For i As Integer = 1 To 5
                    '================================
                    Dim cmdHeader As String = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", (i - 1) * rangeLength + 1, rangeLength)

                    '================================
                    ' Execute Appsender by RequestCommonly
                    myLogger.XmlLog("GetGroupAbbr_Scan_In", MaskAuthKey(cmdHeader))

                    ' Here the second argument is rangeStart (0) and the third is
                    ' timeoutMiliSecond (1000). This matches the positions that
                    ' GetProgramKeyConfiguration fills with its two timeout values.
                    Dim ResBody As String = m_Req.Request("AppReqGetGroupAbbr", rangeStart, timeoutMiliSecond, cmdHeader)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", ResBody)
                    m_Response = ResBody
                    '================================

                    'Call method: IsAck(レスポンス,NameSpace)
                    If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                        'Ack
                        'Call method: SetGroupAbbrList(レスポンス,NameSpace,GroupAbbrCollection)

                        MaxValue = CMessageUtility.SetGroupAbbrList(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                    Else
                        'Fault
                        'Call method: GetFault(レスポンス,NameSpace)
                        m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If

                    ' A page shorter than rangeLength ends the Scan paging. MaxValue is assigned
                    ' again on every page, so the Fax loop does not inherit it.
                    If MaxValue < rangeLength Then
                        Exit For
                    End If
                Next

                ' *** Faxネットワークグループアドレス ***
                For i As Integer = 1 To 5
                    '================================
                    Dim cmdHeader As String = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Fax", (i - 1) * rangeLength + 1, rangeLength)

                    '================================
                    ' Execute Appsender by RequestCommonly
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", MaskAuthKey(cmdHeader))

                    ' Fax results go into the same GroupAbbrCollection as the Scan results. The
                    ' device data decides which slots each one fills.
                    Dim ResBody As String = m_Req.Request("AppReqGetGroupAbbr", rangeStart, timeoutMiliSecond, cmdHeader)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", ResBody)
                    m_Response = ResBody
                    '================================

                    'Call method: IsAck(レスポンス,NameSpace)
                    If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                        'Ack
                        'Call method: SetGroupAbbrList(レスポンス,NameSpace,GroupAbbrCollection)

                        MaxValue = CMessageUtility.SetGroupAbbrList(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                    Else
                        'Fault
                        m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If

                    ' Same stop rule as Scan: a page shorter than 20 is the last one read.
                    If MaxValue < rangeLength Then
                        Exit For
                    End If
                Next


                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads only the first Scan group entry (Start 1, Length 1). Like GetAbbrForEntryConfirm,
        ''' it leaves the collection in place instead of rebuilding it.
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            '================================
            Dim rangeStart As Integer = 0
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            Dim rangeLength As Integer = 1
            '================================

            timeoutMiliSecond = 1000

            Try

                Dim cmdHeader As String = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", 1, rangeLength)

                '================================
                ' Execute Appsender by RequestCommonly
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", MaskAuthKey(cmdHeader))

                Dim ResBody As String = m_Req.Request("AppReqGetGroupAbbr", rangeStart, timeoutMiliSecond, cmdHeader)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", ResBody)
                m_Response = ResBody
                '================================

                Dim MaxValue As Integer
                'Call method: IsAck(レスポンス,NameSpace)
                If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                    'Ack
                    'Call method: SetGroupAbbrList(レスポンス,NameSpace,GroupAbbrCollection)
                    MaxValue = CMessageUtility.SetGroupAbbrList(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    'Fault
                    'Call method: GetFault(レスポンス,NameSpace)
                    m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds ProgramKeyCollection and reads the "Send" program keys in up to 4 pages of 100,
        ''' so at most 400 keys are requested.
        ''' </summary>
        Public Function GetProgramKey() As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            '================================
            '--- Check Max value ---
            Dim i As Integer
            Dim Index As Integer
            Dim MaxValue As Integer
            '--- Control Parameters for RequestPaging ---
            Dim rangeStart As Integer
            Dim timeoutMiliSecond As Integer
            Dim startMiliSecond As Integer
            Dim rangeLength As Integer
            '================================

            rangeStart = 0
            startMiliSecond = 1000
            rangeLength = 100

            Try

                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection()
                Dim ProgramKey As CProgramKey
                ' Unlike the address methods, a bad MaxValue here does not abort. It becomes 0, so
                ' nothing is prefilled, but paging still runs.
                Try
                    MaxValue = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    MaxValue = 0
                End Try

                ' With MaxValue 0, the loop body never runs and the collection starts empty.
                For Index = 1 To MaxValue
                    ProgramKey = New CProgramKey
                    ProgramKey.SetDefault(True)
                    ProgramKey.KeyNo = Index.ToString
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(ProgramKey.Copy())
                Next
                ' From here on, MaxValue no longer holds the configured count. Each page
                ' overwrites it with the result of SetProgramKeyList.
                For i = 1 To 4
                    '================================
                    Dim cmdHeader As String = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, (i - 1) * rangeLength + 1, rangeLength, "Send")
                    '================================
                    ' Execute Appsender by RequestCommonly
                    myLogger.XmlLog("GetProgramKey_Send_In", MaskAuthKey(cmdHeader))

                    ' SetProgramKeyList also gets the compact XPS flag and the HDD-installed flag.
                    ' Parsing the keys therefore depends on DeviceAdminSetting having been loaded
                    ' first. If it is Nothing, the access throws and the method returns False.
                    Dim ResBody As String = m_Req.Request("AppReqGetProgramKey", rangeStart, startMiliSecond, cmdHeader)
                    myLogger.XmlLog("GetProgramKey_Send_Out", ResBody)
                    m_Response = ResBody
                    '================================

                    'Call method: IsAck(レスポンス,NameSpace)
                    If CMessageUtility.IsAck(ResBody, m_MessageNamespace) Then
                        'Ack
                        'Call method: SetProgramKeyList(レスポンス,NameSpace,ProgramKeyCollection)

                        MaxValue = CMessageUtility.SetProgramKeyList(ResBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)

                    Else
                        'Fault
                        'Call method: GetFault(レスポンス,NameSpace)
                        m_Fault = CMessageUtility.GetFault(ResBody, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If

                    ' A value below 100 from SetProgramKeyList is taken as the last page.
                    ' Otherwise paging stops after page 4, at Start 301.
                    If MaxValue < rangeLength Then
                        Exit For
                    End If
                Next
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function


    End Class

End Namespace
