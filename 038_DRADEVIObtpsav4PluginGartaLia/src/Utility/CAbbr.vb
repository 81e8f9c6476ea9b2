' Validates, counts, converts and pastes address entries held in CAbbr collections, and builds the
' list-view columns and combo items used to show them. Validator is the single per-entry check:
' ImportDataValidator and both AddressAbbr overloads call it and mark entries that fail as
' OnError. Entries from the v2 object model come in two ways: ConvertCollection appends converted
' entries, and AddressAbbr drops entries into free NotRegistered slots. v4.2 clipboard data goes
' through GetPasteEnableData, which keeps only what the target device supports. Edit flags are the
' shared state: DataCount and EmptyDataCount read them, while the validation, paste and
' group-unlink paths write them.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI
Namespace Utility
    ''' <summary>
    ''' Stateless helper class: every member is Shared, so callers pass in the collections, device
    ''' info and parameter info that each operation works on.
    ''' </summary>
    Public Class CAbbr
        Inherits CommonBase

#Region "List"

        ''' <summary>
        ''' Sub-item indexes of a list-view row. They match the column indexes 0 to 6 built in
        ''' CreateListColumns, so Status is column 0 and SearchKey is column 6; changing one side
        ''' without the other misaligns the row text.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

#End Region

        ''' <summary>
        ''' Checks one entry and returns True only when no error resource name was produced; on
        ''' failure strErrorResource holds the resource key to display. The checks run in stages and
        ''' each later stage runs only while no error has been found, so the first failure wins.
        ''' </summary>
        Public Shared Function Validator(ByVal objAbbr As DataObjectV42.Device.Address.CAbbr, _
                                         ByRef strErrorResource As String, _
                                         ByVal strUseBoxID As String, _
                                         ByVal devDate As String, _
                                         ByVal IsPrefixSuffix As Boolean) As Boolean

            ' Cleared first so that a value left over from a previous call, as in the
            ' ImportDataValidator loop, never leaks into this result.
            strErrorResource = ""
            Select Case objAbbr.WhatIsMySendMode
                ' Fax entries get no send-mode-specific check here; they still go through
                ' Validater.Execute below.
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Box
                    ' An empty strUseBoxID turns the box check off. Otherwise CBool converts it,
                    ' so callers pass "True" or "False"; AddressAbbr passes Boolean.TrueString.
                    If strUseBoxID <> "" Then
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, _
                                                         strErrorResource, _
                                                         CBool(strUseBoxID))
                    End If
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ftp
                    ' The FTP port is checked against the port number held in Validater's default
                    ' abbreviation template, not against a literal.
                    CValidateError.CheckPortNumberFtp( _
                            objAbbr.SendConfiguration.AddressInfo, _
                            strErrorResource, _
                            Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
            End Select

            If strErrorResource = "" Then
                ' The general rule check runs only when the send-mode check passed. Its error
                ' status and format pattern are turned into a single resource key.
                If Not Validater.Execute(objAbbr, IsPrefixSuffix) Then
                    strErrorResource = CValidateError.ToResource( _
                                                       Validater.ErrorStatus, _
                                                       Validater.ErrorFormatPatternValue)
                End If
            End If

            If strErrorResource = "" Then
                ' For e-mail entries with S/MIME data present, the certificate's expiry date is
                ' compared with the device date passed in. Both strings are parsed with CDate
                ' under the current culture, so a string that does not parse throws instead of
                ' returning False.
                If objAbbr.WhatIsMySendMode = DataObjectV42.Device.Common.CEnumDefine.SendModeType.Email Then
                    Dim objAddressInfo As DataObjectV42.Device.Address.Parameter.CAddressInfo = _
                    objAbbr.SendConfiguration.AddressInfo
                    If objAddressInfo.SmimeData = "Exist" Then
                        ' The certificate is built outside the Try, so a construction failure
                        ' propagates out of Validator. Finally releases the certificate.
                        Dim objCName02 As New System.Security.Cryptography.X509Certificates.X509Certificate(objAddressInfo.SmimeSetting.CertData)
                        Try
                            ' Strictly earlier than the device date counts as expired; a
                            ' certificate expiring on exactly devDate still passes.
                            If CDate(objCName02.GetExpirationDateString()) < CDate(devDate) Then
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            objCName02.Reset()
                            objCName02 = Nothing
                        End Try
                    End If
                    objAddressInfo = Nothing
                End If
            End If

            ' The result depends only on whether any stage set an error resource, not on which
            ' stage ran last.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Runs Validator over every entry flagged as an entry (IsEntry) and sets OnError on those
        ''' that fail. Entries that pass keep their current flag, so an earlier OnError is not
        ''' cleared here, and non-entry slots are skipped entirely.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection, _
                                              ByVal sUseBoxID As String, _
                                              ByVal devDate As String, _
                                              ByVal IsPrefixSuffix As Boolean)
            Dim strErrorResource As String
            Dim objDataValidater As DataObjectV42.Device.Address.CAbbr

            strErrorResource = ""

            For Each objDataValidater In objAbbrCollection
                With objDataValidater
                    If .IsEntry Then
                        If Not CAbbr.Validator(objDataValidater, _
                                               strErrorResource, _
                                               sUseBoxID, _
                                               devDate, _
                                               IsPrefixSuffix) Then

                            ' Only the flag is changed; the error resource text from Validator is
                            ' discarded, so callers see failures only through EditFlag.
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Replaces any search key in the fixed list checked by IsJapaneseSearchKey with "Other"
        ''' and leaves every other key unchanged. GetPasteEnableData calls this for devices whose
        ''' market area is not Japan.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection)
            Dim objAbbr As DataObjectV42.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection

                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub

        ''' <summary>
        ''' True when the key is exactly one of the ten listed values. The Select Case compares
        ''' strings with the default Option Compare, which is case-sensitive unless the project sets
        ''' Text.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV42.Device.Address.CAbbr) As Boolean
            With objAbbr
                Select Case .SearchKey
                    Case "Aa", _
                         "Ka", _
                         "Sa", _
                         "Ta", _
                         "Na", _
                         "Ha", _
                         "Ma", _
                         "Ya", _
                         "RaWa", _
                         "Ascii"
                        Return True
                    Case Else
                        Return False
                End Select
            End With
        End Function

        ''' <summary>
        ''' Overload of the same search-key conversion for the v2 object model's entries; its key
        ''' list must stay identical to the v4.2 overload.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)
            Dim objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection

                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same ten-value list as the v4.2 overload above; changing one list without the other
        ''' makes the two models convert differently.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As Boolean
            With objAbbr
                Select Case .SearchKey
                    Case "Aa", _
                         "Ka", _
                         "Sa", _
                         "Ta", _
                         "Na", _
                         "Ha", _
                         "Ma", _
                         "Ya", _
                         "RaWa", _
                         "Ascii"
                        Return True
                    Case Else
                        Return False
                End Select
            End With
        End Function

        ''' <summary>
        ''' Counts entries flagged Registered, Modified or Appended, and treats every other entry as
        ''' empty. For example, a collection of 10 with 3 Registered, 1 Modified and 1 OnError gives
        ''' intEntryCount 4 and intEmptyCount 6, because an OnError entry counts as empty.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            Dim objAbbr As DataObjectV42.Device.Address.CAbbr

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objAbbr In objAbbrCollection
                With objAbbr
                    Select Case .EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            intEntryCount = intEntryCount + 1
                    End Select
                End With
            Next

            ' Empty is derived rather than counted, so it equals Count minus the entries even for
            ' flags not listed above.
            intEmptyCount = objAbbrCollection.Count - intEntryCount

        End Sub

        ''' <summary>
        ''' Appends the ten send-mode names in a fixed order to strSendModeList, which may be
        ''' Nothing or may already hold items. The order here is the order callers receive.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, _
                                             ByVal objParameterInfo As CParameterInfo, _
                                             ByVal objDeviceInfo As DataObjectV42.CDevice)
            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
            AddSendModeList(strSendModeList, "Ftp")
            AddSendModeList(strSendModeList, "WebDav")
            AddSendModeList(strSendModeList, "Smb")
            AddSendModeList(strSendModeList, "IPAddressFax")
            AddSendModeList(strSendModeList, "SipFax")
            AddSendModeList(strSendModeList, "Ifax")
            AddSendModeList(strSendModeList, "Box")
            AddSendModeList(strSendModeList, "None")
        End Sub

        ''' <summary>
        ''' Grows the array by one element per call with ReDim Preserve. For example, an array whose
        ''' UBound is 1 becomes UBound 2 and the new name goes at index 2; a Nothing array becomes a
        ''' single-element array.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, _
                                           ByVal strSendMode As String)
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode

            Else
                Dim intLastIndex As Integer
                intLastIndex = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intLastIndex)
                strSendModeList(intLastIndex) = strSendMode
            End If

        End Sub

        ''' <summary>
        ''' Thin wrapper so callers can ask the collection through this helper class; the answer
        ''' comes entirely from CAbbrCollection.IsEdited.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsEdited()
        End Function

        ''' <summary>
        ''' Same delegation for the collection's error state.
        ''' </summary>
        Public Shared Function IsError(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsError()
        End Function

        ''' <summary>
        ''' Places v2 entries into free slots of the v4.2 collection and returns how many were
        ''' placed. Starting at intEditStartRow, each source entry takes the next slot flagged
        ''' NotRegistered. The search resumes after the last used slot, so slots are filled in order
        ''' and none is reused.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                           ByVal objToData As DataObjectV42.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, _
                                           ByVal IsPrefixSUffix As Boolean) As Integer
            Dim intIndex As Integer
            Dim intAddressIndex As Integer
            Dim i As Integer
            Dim j As Integer
            Dim intAddCount As Integer
            Dim strErrorResource As String

            intAddressIndex = intEditStartRow
            intAddCount = 0
            strErrorResource = ""
            For i = 0 To objFromData.Count - 1
                ' When no free slot remains, this inner loop finds nothing and later source
                ' entries are silently skipped. For example, start row 2 with free slots 2 and 4,
                ' slot 3 registered, and three sources: sources 0 and 1 go to slots 2 and 4,
                ' source 2 is dropped, and the function returns 2.
                For j = intAddressIndex To objToData.Count - 1
                    If objToData(j).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        ' The source entry itself is changed: it takes the Modified flag and the
                        ' slot's AbbrNo before conversion, so the converted entry keeps the slot's
                        ' number.
                        objFromData(i).EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        objFromData(i).AbbrNo = objToData(j).AbbrNo

                        objToData(j) = DataConvertV42.UnityToUnity.V20toV42.Address.CAbbr.ConvertItem(objFromData(i), Nothing)

                        ' Validation runs with the box check on and the current local time as the
                        ' device date, so an S/MIME certificate already expired on this machine
                        ' marks the slot OnError.
                        If Not Validator(objToData(j), _
                                         strErrorResource, _
                                         Boolean.TrueString, _
                                         Now.ToString, _
                                         IsPrefixSUffix) Then
                            objToData(j).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If

                        intAddressIndex = j + 1
                        intAddCount = intAddCount + 1
                        Exit For
                    End If
                Next
            Next

            Return intAddCount
        End Function

        ''' <summary>
        ''' Builds the three communication-line choices. Each item pairs the stored value ("None",
        ''' "Line1" or "Line2") with its localized display text from the resources.
        ''' </summary>
        Public Shared Function GetComLineItemList() As ArrayList
            Dim objComLineItemList As New ArrayList
            With objComLineItemList
                .Add(New CComboBoxListItem("None", CResource.GetResource("CommLine_None", "", "")))
                .Add(New CComboBoxListItem("Line1", CResource.GetResource("CommLine_1", "", "")))
                .Add(New CComboBoxListItem("Line2", CResource.GetResource("CommLine_2", "", "")))
            End With

            Return objComLineItemList
        End Function

        ''' <summary>
        ''' Builds the seven list-view columns with indexes 0 to 6 in the same order as the SUBITEM
        ''' constants. Each header text is a resource lookup, so it follows the current language.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, System.Windows.Forms.HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(2, CResource.GetResource("ListColumn_DialName", "", ""), 150, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(3, CResource.GetResource("ListColumn_SendMode", "", ""), 55, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(4, CResource.GetResource("ListColumn_Address", "", ""), -2, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(5, CResource.GetResource("ListColumn_WellUse", "", ""), 55, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(6, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, System.Windows.Forms.HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' ListView.Clear removes both the items and the existing columns. The view is therefore
        ''' empty after this and must be refilled by the caller.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As System.Windows.Forms.ListView)
            Dim objListColumn As MainControl.CListView.CListColumn
            With lstView
                .Clear()
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <param name="objClipDeviceManagementInfo">貼り付け元データのDevice</param>
        ''' <param name="objClipAbbrCollection">貼り付け元データ</param>
        ''' <param name="objMyDeviceManagementInfo">貼り付け先のDevice</param>
        ''' <remarks>貼り付け可能なデータを取得します。</remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection, _
                                                  ByVal objMyDeviceInfo As DataObjectV42.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objParameterInfo As CParameterInfo) As DataObjectV42.Device.Address.CAbbrCollection

            ' Each clip entry is copied only if the target device can use its send mode; otherwise
            ' objAbbr stays Nothing and the entry is dropped from the result.
            Dim objReturnAbbrCollection As New DataObjectV42.Device.Address.CAbbrCollection
            Dim objAbbr As DataObjectV42.Device.Address.CAbbr
            Dim objClipAbbr As DataObjectV42.Device.Address.CAbbr

            For Each objClipAbbr In objClipAbbrCollection
                objAbbr = Nothing
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Select Case objClipAbbr.WhatIsMySendMode
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Box
                            ' Box entries are pasted only onto the same device, identified by
                            ' equal MAC addresses.
                            If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                                objAbbr = objClipAbbr.Copy
                            End If
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax
                            ' Fax is accepted when the device supports fax, or when prefix/suffix
                            ' connection is on and the HDD option is installed.
                            If (.IsSupportFax) OrElse _
                               (objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso _
                                objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                                objAbbr = objClipAbbr.Copy
                                ' A fixed line choice is reset to "Line1" when the target has no
                                ' second fax line, so a pasted "Line2" cannot point at a missing
                                ' line; auto line selection is kept as is.
                                If objAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False AndAlso _
                                    .IsSupportFax2nd = False Then
                                    objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                                End If
                            End If
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Email
                            objAbbr = objClipAbbr.Copy 'すべてコピー可能
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ftp, _
                             DataObjectV42.Device.Common.CEnumDefine.SendModeType.Smb
                            If .IsSupportScan Then
                                objAbbr = objClipAbbr.Copy 'すべてコピー可能
                            End If
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objAbbr = objClipAbbr.Copy
                            End If
                        ' UniversalSend has an empty case, so such entries are never pasted; the
                        ' same holds for any send mode not listed here.
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.UniversalSend
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objAbbr = objClipAbbr.Copy ''すべてコピー可能
                            End If
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) = True Then
                                objAbbr = objClipAbbr.Copy ''すべてコピー可能
                            End If
                        Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.WebDav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) = True Then
                                objAbbr = objClipAbbr.Copy ''すべてコピー可能
                            End If
                    End Select
                    If Not IsNothing(objAbbr) Then

                        ' When pasting onto a different device, the reference licence is switched
                        ' to level mode with the source's level, and group "0" is moved to "1".
                        If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                            objAbbr.ReferLicence.UseReferLicence = "Level"
                            objAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel
                            If objAbbr.ReferLicence.ReferGroupNo = "0" Then
                                objAbbr.ReferLicence.ReferGroupNo = "1"
                            End If
                        End If
                        If Not (objAbbr Is Nothing) Then
                            ' A further Copy is added, so the returned collection does not share
                            ' instances with objAbbr.
                            objReturnAbbrCollection.Add(objAbbr.Copy)
                        End If
                    End If
                End With
            Next

            ' Search-key conversion runs after filtering, only on the entries being returned, and
            ' only for devices outside the Japan market area.
            If objMyDeviceInfo.WhatIsMyMarketArea <> DataObjectV42.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                ConvertItemData(objReturnAbbrCollection)
            End If

            Return objReturnAbbrCollection
        End Function

        ''' <summary>
        ''' Compares an entry before and after editing. If its send group changed and the user
        ''' confirms, it drops the entry's number from groups and removes program keys in a
        ''' different send group. It returns No only when the user declines; otherwise it returns
        ''' OK, including the cases where nothing needed doing.
        ''' </summary>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As DataObjectV42.Device.Address.CAbbr, _
                                                    ByVal objEditAbbr As DataObjectV42.Device.Address.CAbbr, _
                                                    ByVal objGroupAbbrCollection As DataObjectV42.Device.Address.CGroupAbbrCollection, _
                                                    ByVal objProgramKeyCollection As DataObjectV42.Device.Address.CProgramKeyCollection, _
                                                    ByVal objParameterInfo As CParameterInfo) As System.Windows.Forms.DialogResult
            Dim i As Integer
            Dim intAbbrNoCount As Integer
            Dim intValue As Integer
            Dim e As System.Windows.Forms.DialogResult
            Dim objMessageBox As CMessageBox

            Dim objOriginalSendGroup As DataObjectV42.Device.Common.CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            Dim objEditSendGroup As DataObjectV42.Device.Common.CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' A NotRegistered edited entry cannot be referenced by groups or keys, so no prompt is
            ' shown.
            If objEditAbbr.EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                Return DialogResult.OK
            End If

            If objEditSendGroup = objOriginalSendGroup Then
                Return DialogResult.OK
            Else
                objMessageBox = New CMessageBox(objParameterInfo.MessageBoxTitle)
                e = objMessageBox.ShowYesNoMsg("Message_ComfirmChangeComMode")
                ' Declining leaves all groups and program keys untouched.
                If e = Windows.Forms.DialogResult.No Then Return DialogResult.No
            End If

            ' 変換前の通信モードでグループされているかを判定
            With objGroupAbbrCollection
                For Each objGroupAbbr As DataObjectV42.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    With objGroupAbbr
                        If .isEntry() Or .isError() Then
                            ' A DoNotCare target group exits the whole loop at the first entry or
                            ' error group, so no group is changed at all for such targets.
                            If objEditSendGroup = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare Then Exit For
                            If .WhatIsMySendGroup() = objEditSendGroup Then Continue For

                            intValue = -1
                            intAbbrNoCount = .AbbrNoList.Count

                            For i = 0 To intAbbrNoCount - 1
                                ' Abbreviation numbers are compared as integers, so "007" matches
                                ' 7. Only the first match is removed.
                                If CInt(.AbbrNoList(i)) = CInt(objEditAbbr.AbbrNo) Then
                                    intValue = i
                                    Exit For
                                End If
                            Next
                            If intValue <> -1 Then
                                .AbbrNoList.RemoveAt(intValue)
                                ' Removing a member turns an Appended group back to Registered.
                                If .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended Then .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                intAbbrNoCount = intAbbrNoCount - 1
                            End If
                            ' A group whose list is now empty is deleted, together with its
                            ' program-key links. This also happens for a group whose list was
                            ' empty already, even if no number was removed.
                            If intAbbrNoCount = 0 Then
                                CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                            End If
                        End If
                    End With
                Next
            End With

            ' プログラムキーからも関連している宛先を削除する
            With objProgramKeyCollection
                For Each objProgramKey As DataObjectV42.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .IsEntry() Or .IsError() Then
                            If objEditSendGroup = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare Then Exit For
                            If .WhatIsMySendGroup = objEditSendGroup Then Continue For

                            ' Only program keys that point at a single abbreviation are checked;
                            ' keys of other send modes are left alone.
                            If .WhatIsMySendMode = DataObjectV42.Device.Common.CEnumDefine.SendModeType.Abbr Then
                                If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                                    CProgramKey.DeleteProgramKey(objProgramKey)
                                    Continue For
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            ' The list view is refreshed once, after both passes, so it reflects all deletions
            ' together.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()

            Return DialogResult.OK
        End Function

        ''' <summary>
        ''' Maps a send-mode string to its send group: Ftp and Smb give Scan, Fax gives Fax, and the
        ''' listed other modes, including an empty string, give DoNotCare. SipFax, IPAddressFax and
        ''' unlisted modes assign nothing, so the enum's default value is returned.
        ''' </summary>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As DataObjectV42.Device.Common.CEnumDefine.SendGroupType
            Dim objSendGroupType As DataObjectV42.Device.Common.CEnumDefine.SendGroupType

            Select Case strSendMode
                Case "Email"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Ftp"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Smb"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.Fax
                Case "Box"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Ifax"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Abbr"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "GroupAbbr"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "UniversalSend"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "None"
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case ""
                    objSendGroupType = DataObjectV42.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "SipFax"
                Case "IPAddressFax"
                Case Else
            End Select

            Return objSendGroupType
        End Function

        ''' <summary>
        ''' SendModeIDの移行機能
        ''' </summary>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection, _
                                          ByVal _SendMode As DataObjectV42.Device.Common.CEnumDefine.SendModeType, _
                                          ByVal _TargetModel As DataObjectV42.Device.Common.CEnumDefine.TargetModelType)
            ' Fax as the target mode changes nothing; SipFax is the only target mode that converts
            ' entries, and any other mode also leaves them untouched.
            If _SendMode = DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax Then
                Return
            End If
            If _SendMode = DataObjectV42.Device.Common.CEnumDefine.SendModeType.SipFax Then
                ' Every entry in the collection is rewritten, whatever its edit flag. The phone
                ' number moves from the fax settings to the SIP fax settings, the fax number is
                ' cleared, and the network-fax model is set to the target model's enum name.
                For Each objAbbr As DataObjectV42.Device.Address.CAbbr In objAbbrCollection
                    objAbbr.SendConfiguration.AddressInfo.SendMode = DataObjectV42.Device.Common.CEnumDefine.SendModeType.SipFax.ToString
                    objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""

                    objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                Next objAbbr
            End If
        End Sub

        ''' <summary>
        ''' Appends one converted entry per v2 entry to objToData. Existing entries are kept, so the
        ''' caller clears the target first if a replacement is wanted.
        ''' </summary>
        Public Shared Sub ConvertCollection(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                            ByVal objToData As DataObjectV42.Device.Address.CAbbrCollection)
            Dim i As Integer

            For i = 0 To objFromData.Count - 1
                objToData.Add(DataConvertV42.UnityToUnity.V20toV42.Address.CAbbr.ConvertItem(objFromData(i), Nothing))
            Next
        End Sub

        ''' <summary>
        ''' Same slot-filling as the v2 overload, but the v4.2 source entry is assigned directly
        ''' into the slot. The S/MIME settings are adjusted to the new number before validation.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As DataObjectV42.Device.Address.CAbbrCollection, _
                                           ByVal objToData As DataObjectV42.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, _
                                           ByVal IsPrefixSuffix As Boolean) As Integer
            Dim intIndex As Integer
            Dim intAddressIndex As Integer
            Dim i As Integer
            Dim j As Integer
            Dim intAddCount As Integer
            Dim strErrorResource As String

            intAddressIndex = intEditStartRow
            intAddCount = 0
            strErrorResource = ""
            For i = 0 To objFromData.Count - 1
                For j = intAddressIndex To objToData.Count - 1
                    If objToData(j).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then

                        objFromData(i).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        objFromData(i).AbbrNo = objToData(j).AbbrNo
                        objToData(j) = objFromData(i)
                        ' An entry marked as having S/MIME data but without settings is downgraded
                        ' to "NoExist", so Validator skips the certificate check. Otherwise the
                        ' certificate's address number follows the new AbbrNo.
                        If objToData(j).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            If objToData(j).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData(j).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData(j).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(j).AbbrNo
                            End If
                        End If
                        If Not Validator(objToData(j), _
                                         strErrorResource, _
                                         Boolean.TrueString, _
                                         Now.ToString, _
                                         IsPrefixSuffix) Then
                            objToData(j).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If

                        intAddressIndex = j + 1
                        intAddCount = intAddCount + 1
                        Exit For
                    End If
                Next
            Next

            Return intAddCount
        End Function

        ''' <summary>
        ''' Returns the same empty count as DataCount: Count minus the entries flagged Registered,
        ''' Modified or Appended. intEntryCount starts at 0 because VB initialises local Integers to
        ''' 0.
        ''' </summary>
        Public Shared Function EmptyDataCount(ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection) As Integer
            Dim intEntryCount As Integer
            Dim objAbbr As DataObjectV42.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                With objAbbr
                    Select Case .EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            intEntryCount = intEntryCount + 1
                    End Select
                End With
            Next

            Return objAbbrCollection.Count - intEntryCount
        End Function

    End Class
End Namespace
