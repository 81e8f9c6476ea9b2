' Validates, counts, pastes and reformats the address entries of a device, and builds the
' list-view columns and combo lists that show them. Validator is the core check.
' ImportDataValidator and both AddressAbbr overloads call it, and they mark a failing entry
' OnError instead of rejecting it. Pasting runs in two steps: GetPasteEnableData filters clipboard
' entries by what the target device supports, then AddressAbbr places them into NotRegistered
' slots from a start row onward. EditFlag is the shared state that these routines read and write:
' DataCount and EmptyDataCount tally it, and the paste and unlink routines change it. Overloads
' accept either v2 or v4.01 collections, and v2 items pass through ConvertItem on the way in.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography.X509Certificates
Namespace Utility
    ''' <summary>
    ''' All members are Shared. Parameters typed DataObjectV401.Device.Address.CAbbr are the data
    ''' entries, while this class only holds the helpers that work on them.
    ''' </summary>
    Public Class CAbbr
        Inherits CommonBase

#Region "Field"
        ''' <summary>
        ''' Subitem indices of the address list view. CreateListColumns builds one column per
        ''' constant in this order, from 0 to 6, so a new column needs a new index here and a
        ''' matching Add there.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6
#End Region

#Region "Comutility"
        ''' <summary>
        ''' Check input data before save value.(Use when wizard)
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <param name="strErrorResource"></param>
        ''' <param name="strUseBoxID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Validator( _
            ByVal objAbbr As DataObjectV401.Device.Address.CAbbr _
            , ByRef strErrorResource As String _
            , ByVal strUseBoxID As String _
            , ByVal devDate As String) As Boolean
            ' Cleared first so that each later stage can test for an empty string to know that no
            ' earlier stage failed. Callers that reuse one variable across calls, as
            ' ImportDataValidator does, therefore get a fresh result for each entry.
            strErrorResource = ""
            ' First, Check logic error
            Select Case objAbbr.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Box
                    ' The Box check runs only when a box ID is given, and an empty string skips
                    ' it. Both AddressAbbr overloads pass the text of True, so the check always
                    ' runs for pasted Box entries.
                    If (strUseBoxID <> "") Then
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                    End If
                Case CEnumDefine.SendModeType.Ftp
                    ' The FTP port is checked against the limit held in the validator definition
                    ' for the FTP server mode port. Email has no first-stage check of its own.
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
                Case CEnumDefine.SendModeType.Email
            End Select
            ' Secound
            If strErrorResource = "" Then
                ' The general rule check runs only when the send-mode check passed, so at most one
                ' error resource comes back: the first stage that fails wins.
                If Not Define.Validater.Execute(objAbbr) Then
                    ' The validator's status and format pattern are turned into the resource key
                    ' that is handed back to the caller.
                    strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                End If
            End If
            If strErrorResource = "" Then
                If objAbbr.WhatIsMySendMode = CEnumDefine.SendModeType.Email Then
                    With objAbbr.SendConfiguration.AddressInfo
                        ' Only Email entries marked Exist get the certificate expiry check. The
                        ' certificate is built from SmimeSetting.CertData, so the entry must carry
                        ' a setting when marked Exist. The v4.01 AddressAbbr clears the mark for
                        ' entries that have none before it calls here.
                        If (.SmimeData = "Exist") Then
                            Dim x509 As X509Certificate = New X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' CDate parses both the certificate's expiration string and
                                ' devDate using the current culture. A certificate that expires
                                ' before the device date fails with Error_SMime_File. Text that
                                ' CDate cannot parse raises an exception instead of returning
                                ' False.
                                If (CDate(x509.GetExpirationDateString) < CDate(devDate)) Then
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                ' Sitting in Finally, the reset releases the certificate even when
                                ' a date parse throws.
                                x509.Reset()
                                x509 = Nothing
                            End Try
                        End If
                    End With
                End If
            End If
            ' The result is whether any stage left an error resource, so it always agrees with
            ' strErrorResource.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Validator data. if not error, return true. (Validate for import data)
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <param name="sUseBoxID"></param>
        ''' <param name="devDate"></param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator( _
            ByVal objAbbrCollection As CAbbrCollection _
            , ByVal sUseBoxID As String _
            , ByVal devDate As String)
            ' Shared across the loop only to satisfy the ByRef parameter. Validator clears it on
            ' each call, and the text itself is never used here.
            Dim strErrorResource As String = ""
            For Each objAbbr As DataObjectV401.Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    ' Slots that are not entries are skipped, so empty slots never become OnError.
                    If .IsEntry Then
                        ' Only registered entries are checked. A failing entry is marked
                        ' OnError rather than removed.
                        If Not Validator(objAbbr, strErrorResource, sUseBoxID, devDate) Then
                            ' Only failures change the flag. A passing entry keeps the flag it
                            ' already has, so an earlier OnError is not cleared by this method.
                            .EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub
        ''' <summary>
        ''' convert japan search key another language
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As CAbbrCollection)
            ' Each entry whose search key is one of the ten keys listed in IsJapaneseSearchKey is
            ' changed in place to Other. Any other key, including an empty one, is kept.
            For Each objAbbr As DataObjectV401.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub
        ''' <summary>
        ''' True only for an exact match with one of the ten listed keys, so any spelling outside
        ''' the list leaves the entry unchanged.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV401.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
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
            End Select
            Return False
        End Function
        ''' <summary>
        ''' convert japan search key another language
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)
            ' Same replacement as the v4.01 overload, for v2 collections. Its key list in the
            ' matching IsJapaneseSearchKey overload is separate and has to be edited together with
            ' the one above.
            For Each objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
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
            End Select
            Return False
        End Function
        ''' <summary>
        ''' Count Regist, Empty, Error Count
        ''' Regist is include perhaps edit regist
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <param name="intEntryCount"></param>
        ''' <param name="intEmptyCount"></param>
        ''' <param name="intErrorCount"></param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount( _
            ByVal objAbbrCollection As DataObjectV401.Device.Address.CAbbrCollection _
            , ByRef intEntryCount As Integer _
            , ByRef intEmptyCount As Integer _
            , ByRef intErrorCount As Integer)
            ' All three outputs start at zero. After that, only the entry and empty totals are
            ' computed from the edit flags.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            For Each objAbbr As DataObjectV401.Device.Address.CAbbr In objAbbrCollection
                ' None, eEdit and eAdd count as registered. Every other flag, including eDelete
                ' and OnError, counts toward the empty total. Example: 100 slots with 30 such
                ' entries give 70 empty.
                Select Case objAbbr.EditFlag
                    ' Registered, Modified and Appended are the only flags counted as entries.
                    Case CEnumDefine.EEditFlag.Registered, _
                        CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                End Select
            Next
            ' The empty total is derived rather than counted: it is every slot without one of the
            ' three flags above. An empty collection gives zero for both.
            intEmptyCount = objAbbrCollection.Count - intEntryCount
        End Sub
        ''' <summary>
        ''' Set sendmode to editfrom combo
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As DataObjectV401.CDevice)
            ' Default sendmode of device
            AddSendModeList(strSendModeList, "Email")
            ' The same ten modes are appended in this fixed order whatever device or parameters
            ' are passed. Because AddSendModeList appends, an array that is not Nothing keeps its
            ' existing items ahead of these, and calling twice lists every mode twice.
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
        ''' Add sendmode to sendmodelist
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <param name="strSendMode"></param>
        ''' <remarks></remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            ' A Nothing array becomes a one-item array. Otherwise ReDim Preserve grows it by one
            ' and copies the existing items on every call. Example: an array with upper bound 2
            ' gives i = 3 and ends with four items, the new mode last.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                Dim i As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(i)
                strSendModeList(i) = strSendMode
            End If
        End Sub
        ''' <summary>
        ''' Check data of edited
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            ' Thin wrapper; the rule for what counts as edited lives in the collection's IsEdited.
            Return objAbbrCollection.IsEdited
        End Function
        ''' <summary>
        ''' Check data of error
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            ' Thin wrapper over the collection's IsError.
            Return objAbbrCollection.IsError
        End Function
        ''' <summary>
        ''' paste empty address (only paste until last of list)
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <param name="intEditStartRow"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function AddressAbbr( _
            ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
            , ByVal objToData As DataObjectV401.Device.Address.CAbbrCollection _
            , ByVal intEditStartRow As Integer) As Integer
            ' Edit start Row
            Dim intEditIndex As Integer = intEditStartRow
            ' Paste count
            Dim intPasteCount As Integer = 0
            ' Needed only as the ByRef target for Validator; the error text is not returned from
            ' here.
            Dim strErrorResource As String = ""
            Dim i As Integer, j As Integer
            ' Sources are taken in order. For each one, the scan moves forward from intEditIndex
            ' to the next NotRegistered slot, so slots before intEditStartRow are never touched
            ' and a start row past the end pastes nothing.
            For i = 0 To objFromData.Count - 1
                For j = intEditIndex To objToData.Count - 1
                    If objToData(j).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        ' Flag and slot number are set on the v2 source before conversion, so the
                        ' converted v4.01 entry carries Appended and the number of the slot it
                        ' replaces. The items of objFromData are modified as a side effect.
                        objFromData(i).EditFlag = CEnumDefine.EEditFlag.Appended
                        objFromData(i).AbbrNo = objToData(j).AbbrNo
                        ' The empty slot's entry is replaced by the converted item, and Nothing is
                        ' passed as ConvertItem's second argument.
                        objToData(j) = DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.ConvertItem(objFromData(i), Nothing)
                        ' An entry that fails validation is still pasted and counted, but is
                        ' marked OnError so it shows up as an error.
                        If Not Validator(objToData(j), strErrorResource, True.ToString, Now.ToString) Then
                            objToData(j).EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                        ' The search resumes after the slot just filled, so two source entries
                        ' never land in the same slot. Slots that are not NotRegistered are skipped, not
                        ' overwritten. Example: start row 2, only slots 2 and 4 empty, 3 sources:
                        ' sources 0 and 1 go to slots 2 and 4, source 2 is dropped, and 2 is
                        ' returned.
                        intEditIndex = j + 1
                        intPasteCount += 1
                        Exit For
                    End If
                Next
            Next
            ' Less than objFromData.Count when the target runs out of NotRegistered slots after
            ' the start row.
            Return intPasteCount
        End Function
        ''' <summary>
        ''' Com Line Item List
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetComLineItemList() As ArrayList
            ' Value and display pairs: the stored values None, Line1 and Line2 are paired with
            ' texts looked up from the CommLine resource keys.
            Dim alCommLineList As ArrayList = New ArrayList()
            With alCommLineList
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("None", CResource.GetResource("CommLine_None", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line1", CResource.GetResource("CommLine_1", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line2", CResource.GetResource("CommLine_2", "", "")))
            End With
            Return alCommLineList
        End Function
#End Region

#Region " list Column "
        ''' <summary>
        ''' Seven columns in SUBITEM order. Each header text comes from resources, and each column
        ''' gets a width, an alignment and True. The address column is passed -2 where the others
        ''' pass a fixed width.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_WELL_USE, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SEARCH_KEY, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function
        ''' <summary>
        ''' add column and set column
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns( _
            ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection _
            , ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes both the items and the columns, so the view has to be
                ' refilled with items after this call. Columns are re-added in collection order.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region

#Region "PasteMutil"
        ''' <summary>
        ''' Get data to address list
        ''' </summary>
        ''' <param name="objMyDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData( _
            ByVal objClipDeviceManagementInfo As CDeviceManagementInfo _
            , ByVal objClipAbbrCollection As CAbbrCollection _
            , ByVal objMyDeviceInfo As DataObjectV401.CDevice _
            , ByVal objMyDeviceManagementInfo As CDeviceManagementInfo _
            , ByVal objParameterInfo As GUI.CParameterInfo) As DataObjectV401.Device.Address.CAbbrCollection
            ' A new collection is built and returned. The clipboard collection is only read, and
            ' entries are added through Copy.
            Dim objAbbrCollection As New CAbbrCollection
            Dim objPasteAbbr As DataObjectV401.Device.Address.CAbbr = Nothing
            For Each objOriginalAbbr As DataObjectV401.Device.Address.CAbbr In objClipAbbrCollection
                ' Reset on each pass, so an entry whose mode is skipped or not handled is never
                ' added using the previous entry's copy.
                objPasteAbbr = Nothing
                ' Support flags come from the target device, objMyDeviceInfo. The clipboard device
                ' matters only through its MAC address.
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Select Case objOriginalAbbr.WhatIsMySendMode
                        Case CEnumDefine.SendModeType.Box
                            ' Box entries are pasted only when both management infos report the
                            ' same MacAddress; otherwise objPasteAbbr stays Nothing.
                            If (objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress) Then
                                objPasteAbbr = objOriginalAbbr.Copy()
                            End If
                        Case CEnumDefine.SendModeType.Fax
                            If (False = .IsSupportFax) Then
                                Continue For
                            End If
                            objPasteAbbr = objOriginalAbbr.Copy
                            ' A fixed comm line (not auto) is forced to Line1 when the target
                            ' lacks a second fax line, while auto settings are kept. Example: an
                            ' entry set to Line2, pasted to a device without the second line,
                            ' becomes Line1.
                            If Not (objPasteAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo) AndAlso (Not .IsSupportFax2nd) Then
                                objPasteAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                            End If
                        Case CEnumDefine.SendModeType.Email
                            objPasteAbbr = objOriginalAbbr.Copy()
                        ' FTP and SMB entries both depend on the same scan support flag.
                        Case CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Smb
                            If (False = .IsSupportScan) Then
                                Continue For
                            End If
                            objPasteAbbr = objOriginalAbbr.Copy()
                        Case CEnumDefine.SendModeType.Ifax
                            ' Ifax, SipFax, IPAddressFax and WebDAV support is asked of
                            ' objParameterInfo for the target device instead of read from its
                            ' support flags.
                            If (False = objParameterInfo.IsSupportIfax(objMyDeviceInfo)) Then
                                Continue For
                            End If
                            objPasteAbbr = objOriginalAbbr.Copy()
                        ' Box entries are never pasted, and neither are send modes that no case
                        ' handles, because objPasteAbbr stays Nothing.
                        Case CEnumDefine.SendModeType.Box
                        Case CEnumDefine.SendModeType.SipFax
                            If (False = objParameterInfo.IsSupportSipFax(objMyDeviceInfo)) Then
                                Continue For
                            End If
                            objPasteAbbr = objOriginalAbbr.Copy()
                        Case CEnumDefine.SendModeType.IPAddressFax
                            If (False = objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo)) Then
                                Continue For
                            End If
                            objPasteAbbr = objOriginalAbbr.Copy()
                        Case CEnumDefine.SendModeType.WebDAV
                            If (False = objParameterInfo.IsSupportWebDAV(objMyDeviceInfo)) Then
                                Continue For
                            End If
                            objPasteAbbr = objOriginalAbbr.Copy()
                    End Select
                End With
                If (False = IsNothing(objPasteAbbr)) Then
                    ' When source and target MAC addresses differ, the pasted entry's referral
                    ' licence is switched to Level mode with the original's possible level. A
                    ' group number of 0 becomes 1, and other group numbers are kept.
                    If Not (objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress) Then
                        objPasteAbbr.ReferLicence.UseReferLicence = "Level"
                        objPasteAbbr.ReferLicence.ReferPossibleLevel = objOriginalAbbr.ReferLicence.ReferPossibleLevel
                        If objPasteAbbr.ReferLicence.ReferGroupNo = "0" Then
                            objPasteAbbr.ReferLicence.ReferGroupNo = "1"
                        End If
                    End If
                    If (objPasteAbbr Is Nothing) = False Then
                        ' A further Copy of the prepared entry is what goes into the result.
                        objAbbrCollection.Add(objPasteAbbr.Copy)
                    End If
                End If
            Next
            ' In the Japan market area the search keys are kept. In every other area, keys in the
            ' listed set become Other before the collection is returned.
            Select Case objMyDeviceInfo.WhatIsMyMarketArea
                Case DataObjectV401.Device.Common.CEnumDefine.MarketAreaType.Japan
                Case Else
                    ConvertItemData(objAbbrCollection)
            End Select
            Return objAbbrCollection
        End Function
#End Region

#Region "ConvertSendMode"
        ''' <summary>
        ''' Actualize Cancel button to Group and Program key.
        ''' </summary>
        ''' <param name="objOriginalAbbr"></param>
        ''' <param name="objEditAbbr"></param>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LinkCancelToGroupAndProgram( _
                ByVal objOriginalAbbr As DataObjectV401.Device.Address.CAbbr, _
                ByVal objEditAbbr As DataObjectV401.Device.Address.CAbbr, _
                ByVal objGroupAbbrCollection As CGroupAbbrCollection, _
                ByVal objProgramKeyCollection As CProgramKeyCollection, _
                ByVal objParameterInfo As GUI.CParameterInfo) As System.Windows.Forms.DialogResult

            ' Both send modes are mapped to groups: Ftp and Smb to Scan, Fax to Fax, and the other
            ' listed modes to DoNotCare. Only a change of group leads to unlinking.
            Dim enumOldSendMode As SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            Dim enumCurrentSendMode As SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' An entry in an unregistered slot is not linked from groups or program keys, so it is
            ' accepted without a prompt.
            If (objEditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                Return System.Windows.Forms.DialogResult.OK
            End If
            ' Example: Ftp to Smb stays within Scan and returns OK with no prompt, while Fax to
            ' Ftp moves from Fax to Scan and asks the user.
            If enumOldSendMode = enumCurrentSendMode Then
                'Of the same Send Mode
                Return System.Windows.Forms.DialogResult.OK
            End If
            'Of the different Send Mode
            Dim objMsgBox As New CMessageBox(objParameterInfo.MessageBoxTitle)
            ' Answering No changes nothing in groups or program keys and passes No back to the
            ' caller.
            If objMsgBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = Windows.Forms.DialogResult.No Then
                Return System.Windows.Forms.DialogResult.No
            End If
            'unlink the Abbr from GroupAbbr
            Dim objCurrentGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr
            Dim i As Integer
            Dim nIndex As Integer
            Dim nCount As Integer
            ' Each group that is an entry or in error, and whose send group differs from the new
            ' one, has this entry's number removed from its member list.
            For Each objCurrentGroupAbbr In objGroupAbbrCollection
                With objCurrentGroupAbbr
                    If (.IsEntry Or .IsError) Then
                        ' When the new mode maps to DoNotCare nothing is unlinked. Example: Fax to
                        ' Email still prompts, but it only refreshes the list view.
                        If Not enumCurrentSendMode = SendGroupType.DoNotCare Then
                            If Not .WhatIsMySendGroup = enumCurrentSendMode Then
                                nIndex = -1
                                nCount = .AbbrNoList.Count
                                For i = 0 To nCount - 1
                                    ' Numbers are compared after CInt, so text forms that differ,
                                    ' such as leading zeros, still match; text that is not numeric
                                    ' would throw.
                                    If CInt(.AbbrNoList(i)) = CInt(objEditAbbr.AbbrNo) Then
                                        nIndex = i
                                        Exit For
                                    End If
                                Next
                                If Not (nIndex = -1) Then
                                    .AbbrNoList.RemoveAt(nIndex)
                                    ' Only a Modified group is reset to Registered; other flags on
                                    ' the group are left as they are.
                                    If .EditFlag = CEnumDefine.EEditFlag.Modified Then
                                        .EditFlag = CEnumDefine.EEditFlag.Registered
                                    End If
                                    nCount -= 1
                                End If

                                ' nCount reflects the list after any removal. A group whose list
                                ' was already empty also reaches zero here and is deleted, and
                                ' DeleteGroupAbbr also receives the program key collection.
                                If nCount = 0 Then
                                    CGroupAbbr.DeleteGroupAbbr(objCurrentGroupAbbr, objProgramKeyCollection)
                                End If
                            End If
                        End If
                    End If
                End With
            Next
            'unlink the Abbr from ProgramKey
            Dim objCurrenProgramKey As DataObjectV401.Device.Address.CProgramKey
            For Each objCurrenProgramKey In objProgramKeyCollection
                With objCurrenProgramKey
                    If (.IsEntry Or .IsError) Then
                        If Not enumCurrentSendMode = SendGroupType.DoNotCare Then
                            If Not .WhatIsMySendGroup = enumCurrentSendMode Then
                                ' Only program keys in Abbr mode that point at this entry's number
                                ' are deleted. Keys in other modes are left.
                                If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                                        CProgramKey.DeleteProgramKey(objCurrenProgramKey)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            Next
            ' Runs once after both loops, so the list view shows all deletions together.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()
            Return System.Windows.Forms.DialogResult.OK
        End Function

        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As SendGroupType

            ' Exact string match on the send mode. Scan covers Ftp and Smb, Fax covers only Fax,
            ' and the listed others, including an empty string, map to DoNotCare.
            Select Case strSendMode
                Case "Email"
                    Return SendGroupType.DoNotCare
                Case "Ftp"
                    Return SendGroupType.Scan
                Case "Smb"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case "Box"
                    Return SendGroupType.DoNotCare
                Case "Ifax"
                    Return SendGroupType.DoNotCare
                Case "Abbr"
                    Return SendGroupType.DoNotCare
                Case "GroupAbbr"
                    Return SendGroupType.DoNotCare
                Case "UniversalSend"
                    Return SendGroupType.DoNotCare
                Case "None"
                    Return SendGroupType.DoNotCare
                Case ""
                    Return SendGroupType.DoNotCare
                Case "SipFax"
                Case "IPAddressFax"
            End Select
        End Function
        ''' <summary>
        ''' convert sendmode when is usefullset.
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <param name="_SendMode"></param>
        ''' <param name="_TargetModel"></param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As DataObjectV401.Device.Address.CAbbrCollection, _
                ByVal _SendMode As CEnumDefine.SendModeType, _
                ByVal _TargetModel As CEnumDefine.TargetModelType)
            ' Fax returns at once. Only SipFax changes data, and any other mode falls through
            ' without touching the collection.
            If (_SendMode = CEnumDefine.SendModeType.Fax) Then
                Return
            End If
            If (_SendMode = CEnumDefine.SendModeType.SipFax) Then
                For Each objAbbr As DataObjectV401.Device.Address.CAbbr In objAbbrCollection
                    With objAbbr
                        .SendConfiguration.AddressInfo.SendMode = CEnumDefine.SendModeType.SipFax.ToString
                        ' Order matters: the fax number is copied into SipFaxMode before FaxMode
                        ' is cleared, and swapping the two lines would lose the number.
                        .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = .SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
                        ' The target model is stored by its enum name in the network fax settings
                        ' of every entry.
                        .FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                    End With
                Next
            End If
        End Sub
#End Region
#Region "comutility"
        ''' <summary>
        ''' Convert address collection data
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertCollection( _
            ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
            , ByVal objToData As DataObjectV401.Device.Address.CAbbrCollection)
            ' Converted items are appended after whatever objToData already holds, in source
            ' order; nothing is replaced or validated here.
            For intRow As Integer = 0 To objFromData.Count - 1
                objToData.Add(DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.ConvertItem(objFromData(intRow), Nothing))
            Next
        End Sub

        ''' <summary>
        ''' paste empty address (only paste until last of list)
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <param name="intEditStartRow"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function AddressAbbr( _
            ByVal objFromData As CAbbrCollection _
            , ByVal objToData As CAbbrCollection _
            , ByVal intEditStartRow As Integer) As Integer
            ' Edit start Row
            Dim intEditIndex As Integer = intEditStartRow
            ' Paste count
            Dim intPasteCount As Integer = 0
            Dim strErrorResource As String = ""
            Dim i As Integer, j As Integer
            For i = 0 To objFromData.Count - 1
                For j = intEditIndex To objToData.Count - 1
                    If objToData(j).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        objFromData(i).EditFlag = CEnumDefine.EEditFlag.Appended
                        objFromData(i).AbbrNo = objToData(j).AbbrNo
                        ' Unlike the v2 overload there is no conversion: the source item goes into
                        ' the slot directly, already carrying Appended and the slot's number.
                        objToData(j) = objFromData(i)
                        ' Fixed up before validation, because Validator builds a certificate from
                        ' SmimeSetting.CertData for Email entries marked Exist. An entry marked
                        ' Exist with no setting is changed to NoExist; otherwise the setting's
                        ' AddressNo is set to the new slot number.
                        If (objToData(j).SendConfiguration.AddressInfo.SmimeData = "Exist") Then
                            If objToData(j).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData(j).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData(j).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(j).AbbrNo
                            End If
                        End If
                        If Not Validator(objToData(j), strErrorResource, True.ToString, Now.ToString) Then
                            objToData(j).EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                        intEditIndex = j + 1
                        intPasteCount += 1
                        Exit For
                    End If
                Next
            Next
            Return intPasteCount
        End Function
        ''' <summary>
        ''' Get number count of empty data
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function EmptyDataCount(ByVal objAbbrCollection As DataObjectV401.Device.Address.CAbbrCollection) As Integer
            ' Counts the slots with a used or pending flag, starting from zero; the empty count is
            ' derived from it at the return.
            Dim intEmptyCount As Integer
            ' Unlike DataCount, eDelete counts as used here, so a slot pending deletion is not
            ' offered as empty, while OnError still counts as empty. Example: 10 slots, 3 used
            ' and 1 pending delete give 6.
            For Each objAbbr As DataObjectV401.Device.Address.CAbbr In objAbbrCollection
                Select Case objAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Registered _
                    , CEnumDefine.EEditFlag.Appended _
                    , CEnumDefine.EEditFlag.Deleted _
                    , CEnumDefine.EEditFlag.Modified
                        intEmptyCount += 1
                End Select
            Next
            ' An empty collection gives 0, and a result of 0 otherwise means no slot is free to
            ' paste into.
            Return objAbbrCollection.Count - intEmptyCount
        End Function
#End Region

    End Class
End Namespace
