' Shared helpers for the address-book Abbr entries: they validate entries, fill free rows when
' pasting or importing, count used and empty rows, build the list-view columns and combo lists,
' and cut the links from group entries and program keys when an entry's send group changes.
' Validator is the common check, and ImportDataValidator and both AddressAbbr overloads call it
' and flag entries that fail as EEditFlag.OnError. A free row is a NotRegistered entry that keeps
' its own AbbrNo, and pasted entries take over that number. GetPasteEnableData filters clipboard
' entries by what the target device supports, and ConvertItemData rewrites search keys for markets
' other than Japan.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define

Namespace Utility
#Region "Breif Explanation"
    ' This is Class for Validation Code 
    ' This Class Include Function that used Commonly
#End Region
    ''' <summary>
    ''' Every member is Shared, so the class is used without an instance, and overloads handle both
    ''' the v2 and the v4 data-object versions of the Abbr types.
    ''' </summary>
    Public Class CAbbr : Inherits CommonBase

        ''' <summary>
        ''' Sub-item indexes of the list-view columns. CreateListColumns passes each one as the
        ''' index of its column, so the values have to stay 0 to 6 in the same order the columns are
        ''' added.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

#Region "Validator for Abbr"

        ''' <summary>
        ''' Runs up to three checks in order and stops at the first one that sets an error: a
        ''' send-mode pre-check, then Validater.Execute, then the S/MIME certificate date for Email
        ''' entries. strErrorResource is cleared on entry and returns the resource key of the first
        ''' failure, or stays empty when the entry passes. The return value is True exactly when it
        ''' is empty.
        ''' </summary>
        Public Shared Function Validator(ByVal objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean
            strErrorResource = ""

            With objAbbr
                Select Case objAbbr.WhatIsMySendMode

                    ' Fax, and any mode not listed here, gets no pre-check.
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Fax
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Box
                        ' An empty strUseBoxID skips the box check. Both AddressAbbr overloads
                        ' pass Boolean.TrueString, so Box entries pasted through them always get
                        ' this check.
                        If (strUseBoxID <> "") Then
                            Utility.CValidateError.CheckNeccesaryBox(.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                        End If
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Ftp
                        ' The port is checked against the FTP port number of Validater's default
                        ' Abbr entry.
                        Utility.CValidateError.CheckPortNumberFtp(.SendConfiguration.AddressInfo, strErrorResource, Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
                End Select

            End With

            ' Validater.Execute runs only when the pre-check passed, so its error code never
            ' overwrites a pre-check error.
            If (strErrorResource = "") Then
                If Not Validater.Execute(objAbbr, IsPrefixSuffix) Then
                    strErrorResource = Utility.CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                End If
            End If

            If strErrorResource = "" Then
                If objAbbr.WhatIsMySendMode = SendModeType.Email Then
                    With objAbbr.SendConfiguration.AddressInfo
                        ' Only an entry whose SmimeData is "Exist" is checked, and the certificate
                        ' is built from SmimeSetting.CertData, so that data must hold a readable
                        ' certificate.
                        If .SmimeData = "Exist" Then
                            Dim x509 As New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' Both strings go through CDate with the current culture, so
                                ' devDate must be date text that CDate can read. The AddressAbbr
                                ' overloads pass Now.ToString, so the certificate is then compared
                                ' with the current time.
                                If CDate(x509.GetExpirationDateString) < CDate(devDate) Then    'expire date of cer file is less than date of device -> error
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                x509 = Nothing
                            End Try
                        End If
                    End With
                End If

            End If

            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Validates each entry of an imported collection that is marked as an entry, and flags
        ''' each failure as OnError. Entries that pass keep their flag, the error text is discarded,
        ''' and rows that are not entries are not checked.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                              ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
            Dim strErrorResource As String = ""
            Dim objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                With objAbbr
                    If .IsEntry Then
                        ' strErrorResource is shared across the loop, and Validator clears it at
                        ' the start of every call, so one entry's error never carries into the
                        ' next.
                        If Not Validator(objAbbr, strErrorResource, sUseBoxID, devDate, IsPrefixSuffix) Then
                            .EditFlag = EEditFlag.OnError
                        End If
                    End If
                End With
            Next

        End Sub

#End Region

        ''' <summary>
        ''' For each entry whose search key is one of the fixed keys in IsJapaneseSearchKey, the key
        ''' is replaced by "Other". Any other key, including "Other" itself, stays as it is.
        ''' GetPasteEnableData calls this for devices outside the Japan market.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection)
            Dim objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If True = IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub
        ''' <summary>
        ''' The v2 overload below uses the same ten keys, so the two lists have to be changed
        ''' together.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Same rewrite as the v4 overload, applied to the v2 data-object Abbr collection.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)
            Dim objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If True = IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Counts Registered, Appended and Modified rows as entries. For example, 10 rows with 3
        ''' Registered, 1 Appended and 6 OnError or NotRegistered give intEntryCount 4 and
        ''' intEmptyCount 6.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                    ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            Dim objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            For Each objAbbr In objAbbrCollection
                With objAbbr
                    Select Case .EditFlag
                        Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                            intEntryCount = intEntryCount + 1
                        ' OnError and NotRegistered rows add to no counter here.
                        Case EEditFlag.OnError, EEditFlag.NotRegistered
                    End Select
                End With
            Next
            ' The empty total comes from Count, so every row that is not an entry counts as empty,
            ' whatever its flag, Deleted included.
            intEmptyCount = objAbbrCollection.Count - intEntryCount
        End Sub
        ''' <summary>
        ''' Appends the ten send-mode names in a fixed order. A Nothing array starts fresh, but an
        ''' existing array is extended rather than replaced, so calling this twice on the same array
        ''' lists every mode twice.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), ByVal objParameterInfo As GUI.CParameterInfo, ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice)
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
        ''' Grows the array by one slot per call with ReDim Preserve and keeps the earlier names.
        ''' For a three-item array UBound is 2, so the new name goes to index 3.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                Dim intCount As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intCount)
                strSendModeList(intCount) = strSendMode
            End If
        End Sub
        ''' <summary>
        ''' IsEdited and IsError both hand over directly to the collection's own properties of the
        ''' same name.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsEdited
        End Function
        Public Shared Function IsError(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsError
        End Function
        ''' <summary>
        ''' Pastes v2 entries into the free rows of a v4 collection, starting at intEditStartRow,
        ''' and returns how many it placed. Each source entry takes the next NotRegistered row after
        ''' the last one filled, takes that row's AbbrNo, is converted to v4 and is validated. An
        ''' entry that fails stays in its row but is flagged OnError.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                           ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, ByVal IsPrefixSUffix As Boolean) As Integer
            Dim intFromStart As Integer
            Dim intToStart As Integer = intEditStartRow
            Dim intCnt As Integer = 0
            Dim strErrorResource As String = ""

            ' Example: rows 2 and 4 are free, row 3 is registered, intEditStartRow is 2 and there
            ' are two source entries. The first fills row 2 and moves the start to 3, the second
            ' skips row 3 and fills row 4, and the result is 2. When no free row is left, the
            ' remaining source entries are not placed, and the result is smaller than
            ' objFromData.Count.
            For intFromStart = 0 To objFromData.Count - 1
                For intToStart = intEditStartRow To objToData.Count - 1
                    If objToData(intToStart).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        ' The source entry itself changes here: it is marked Appended and given
                        ' the row's AbbrNo before conversion, so the converted item carries both.
                        objFromData(intFromStart).EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                        objFromData(intFromStart).AbbrNo = objToData(intToStart).AbbrNo
                        objToData(intToStart) = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.ConvertItem(objFromData(intFromStart), Nothing)
                        ' Boolean.TrueString is a non-empty box ID, so a Box entry goes through
                        ' the box check, and the S/MIME check compares against the current time.
                        If Not Validator(objToData(intToStart), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSUffix) Then
                            objToData(intToStart).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                        ' Moving the start past the filled row makes the next source entry search
                        ' only later rows, so pasted entries keep their source order.
                        intEditStartRow = intToStart + 1
                        intCnt = intCnt + 1
                        Exit For
                    End If
                Next
            Next
            Return intCnt
        End Function
        ''' <summary>
        ''' The item values None, Line1 and Line2 are the CommLine strings stored on entries, and
        ''' GetPasteEnableData writes "Line1" directly. The displayed text comes from the resource
        ''' keys.
        ''' </summary>
        Public Shared Function GetComLineItemList() As ArrayList
            Dim list As New ArrayList

            With list
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("None", Library.CResource.GetResource("CommLine_None", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line1", Library.CResource.GetResource("CommLine_1", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line2", Library.CResource.GetResource("CommLine_2", "", "")))
            End With

            Return list
        End Function

#Region "Initialize for MainControl"

        ''' <summary>
        ''' Builds the seven columns in SUBITEM order, with headers taken from resource keys. Every
        ''' column has a fixed width except the address column, which is given -2.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SEND_MODE, Library.CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_WELL_USE, Library.CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SEARCH_KEY, Library.CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' ListView.Clear removes both items and columns, so the view is empty before the columns
        ''' are added again from the collection, and its items must be filled again afterward.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView
                .Clear()

                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

#End Region 'Initialize for MainControl
        ''' <summary>
        ''' Paste AbbrEntries
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                                  ByVal objMyDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objParameterInfo As GUI.CParameterInfo) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
            ' Returns copies of the clipboard entries that the target device can take, in
            ' clipboard order. Entries that fail their send-mode check, and all None entries, are
            ' left out. When the two devices have different MAC addresses, the copies get their
            ' reference licence set to level mode.
            Dim objReturn As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
            Dim objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            For Each objClipAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In objClipAbbrCollection
                ' Reset on each pass, so a rejected entry is not added with the previous entry's
                ' copy.
                objAbbr = Nothing
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Select Case objClipAbbr.WhatIsMySendMode
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Box
                            ' A Box entry is kept only when it is pasted back into the device it
                            ' came from, as compared by MAC address.
                            If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                                objAbbr = objClipAbbr.Copy
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Fax
                            ' Fax is allowed when the device supports fax, or when it has a
                            ' prefix/suffix connection together with an installed hard disk.
                            If .IsSupportFax OrElse _
                                (objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso _
                                    objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                                objAbbr = objClipAbbr.Copy
                                ' On a device without a second fax line, a fixed line choice is
                                ' reset to Line1, while an entry set to automatic line selection
                                ' keeps its setting.
                                If Not objAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo AndAlso Not .IsSupportFax2nd Then
                                    objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                                End If
                            End If
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Email
                            objAbbr = objClipAbbr.Copy
                        ' Ftp and Smb both need scan support. Ifax, SipFax, IPAddressFax and
                        ' WebDav instead ask objParameterInfo whether the device supports them.
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Ftp, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Smb
                            If .IsSupportScan Then
                                objAbbr = objClipAbbr.Copy
                            End If
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objAbbr = objClipAbbr.Copy
                            End If
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.None
                        'No process
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.SipFax
                            If (objParameterInfo.IsSupportSipFax(objMyDeviceInfo)) Then
                                objAbbr = objClipAbbr.Copy
                            End If
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            If (objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo)) Then
                                objAbbr = objClipAbbr.Copy
                            End If
                        Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.WebDav
                            If (objParameterInfo.IsSupportWebDAV(objMyDeviceInfo)) Then
                                objAbbr = objClipAbbr.Copy
                            End If
                    End Select
                    If Not IsNothing(objAbbr) Then
                        ' When the devices differ, the reference licence switches to level mode
                        ' with the source's level, and a group number of "0" becomes "1". On the
                        ' same device the copied licence settings stay as they are.
                        If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                            objAbbr.ReferLicence.UseReferLicence = "Level"
                            objAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel

                            If objAbbr.ReferLicence.ReferGroupNo = "0" Then     'Add 2013-10-14
                                objAbbr.ReferLicence.ReferGroupNo = "1"         'Add 2013-10-14
                            End If
                        End If
                        If Not objAbbr Is Nothing Then
                            objReturn.Add(objAbbr.Copy)
                        End If
                    End If
                End With
            Next

            ' Outside the Japan market, the fixed search keys are replaced by "Other" in the
            ' returned copies only, not in the clipboard collection.
            If objMyDeviceInfo.WhatIsMyMarketArea <> DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                ConvertItemData(objReturn)
            End If

            Return objReturn
        End Function

#Region " LinkCancelToGroupAndProgram"


        ''' <summary>
        ''' Called with an entry before and after editing. When the edit moves it to another send
        ''' group, the user is asked to confirm. On Yes, the entry's number is removed from group
        ''' entries of another group type, Abbr-mode program keys that point to it are deleted, and
        ''' the list view is refreshed. Returns No when the user declines, and OK otherwise.
        ''' </summary>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, _
                                                            ByVal objEditAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, _
                                                            ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection, _
                                                            ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection, _
                                                            ByVal objParameterInfo As GUI.CParameterInfo) _
                                                            As System.Windows.Forms.DialogResult

            Dim oldGroupType As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            Dim newGroupType As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' An unregistered entry passes without a question being asked.
            If objEditAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                Return Windows.Forms.DialogResult.OK
            End If
            ' Example: changing Ftp to Smb maps both modes to Scan and passes silently, while
            ' changing Fax to Ftp goes from Fax to Scan and asks the user.
            If newGroupType = oldGroupType Then
                Return Windows.Forms.DialogResult.OK
            End If

            Dim objMsgBox As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)
            ' Declining leaves every group and program key untouched, and the caller gets No.
            If objMsgBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = Windows.Forms.DialogResult.No Then
                Return Windows.Forms.DialogResult.No
            End If

            For Each objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr In objGroupAbbrCollection

                With objGroupAbbr
                    ' Only groups that are entries or are in error are changed.
                    If (.IsEntry Or .IsError) Then
                        ' When the new mode maps to DoNotCare, for example Email, the user has
                        ' already confirmed, but no group loses the entry and no program key is
                        ' deleted.
                        If newGroupType <> SendGroupType.DoNotCare Then
                            If .WhatIsMySendGroup <> newGroupType Then
                                Dim objectcount As Integer
                                Dim foundIdx As Integer = -1
                                objectcount = .AbbrNoList.Count
                                Dim i As Integer
                                For i = 0 To objectcount - 1
                                    ' CInt compares numbers rather than text, so an AbbrNoList
                                    ' value of "07" matches an AbbrNo of "7".
                                    If CInt(.AbbrNoList.Item(i)) = CInt(objEditAbbr.AbbrNo) Then
                                        foundIdx = i
                                        Exit For
                                    End If
                                Next 'i
                                If foundIdx <> -1 Then
                                    .AbbrNoList.RemoveAt(foundIdx)
                                    ' After the removal, a Modified group goes back to Registered,
                                    ' and any other flag stays.
                                    If .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Then
                                        .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                                    End If
                                    objectcount -= 1
                                End If
                                ' The group is deleted once no members remain, which is also true
                                ' of a group whose list was already empty. The program keys are
                                ' passed along with it.
                                If objectcount = 0 Then
                                    CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                                End If
                            End If
                        End If
                    End If
                End With

            Next


            For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey

                    If (.IsEntry Or .IsError) Then
                        If newGroupType <> SendGroupType.DoNotCare Then
                            If .WhatIsMySendGroup <> newGroupType Then
                                ' Only program keys in Abbr mode whose AbbrNo is numerically equal
                                ' to the edited entry's number are deleted.
                                If .WhatIsMySendMode = SendModeType.Abbr Then
                                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                                        CProgramKey.DeleteProgramKey(objProgramKey)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            Next

            ' The list view is refreshed only after a confirmed change.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()
            Return System.Windows.Forms.DialogResult.OK
        End Function

        ''' <summary>
        ''' Maps a send-mode string to its group: Ftp and Smb to Scan, Fax to Fax, and the other
        ''' listed strings, including the empty string of a new entry, to DoNotCare. SipFax,
        ''' IPAddressFax and any unlisted string fall through to enReturn, which then holds the
        ''' default value of SendGroupType.
        ''' </summary>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType
            Dim enReturn As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType

            Select Case strSendMode
                Case "Email"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Ftp"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Smb"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.Fax
                Case "Box"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Ifax"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Abbr"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "GroupAbbr"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "UniversalSend"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "None"
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "" 'for New
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "SipFax"
                    'nop
                Case "IPAddressFax"
                    'nop
            End Select

            Return enReturn

        End Function

#End Region ' End. LinkCancelToGroupAndProgram

#Region "DataInfoPanel"

#Region "convert AbbrCollection of DataObject V20 to AbbrCollection"
        ''' <summary>
        ''' Only SipFax changes anything. Each entry becomes a SipFax entry, its fax phone number
        ''' moves to the SipFax number, the fax number is cleared, and the network fax model is set
        ''' to _TargetModel. Fax returns at once, and any other mode leaves the collection as it is.
        ''' </summary>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, ByVal _SendMode As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType, ByVal _TargetModel As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.TargetModelType)
            If _SendMode = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Fax Then
                Return
            End If

            If _SendMode = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.SipFax Then
                For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In objAbbrCollection
                    objAbbr.SendConfiguration.AddressInfo.SendMode = SendModeType.SipFax.ToString
                    objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    ' Clearing the fax number after the copy leaves the number stored in exactly
                    ' one place.
                    objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
                    objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                Next
            End If
        End Sub

        ''' <summary>
        ''' convert AbbrCollection of DataObject V20 to AbbrCollection
        ''' </summary>
        Public Shared Sub ConvertCollection(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                            ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection)
            ' Converted items are appended after whatever objToData already holds, because the
            ' collection is not cleared first.
            For i As Integer = 0 To objFromData.Count - 1
                objToData.Add(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.ConvertItem(objFromData.Item(i), Nothing))
            Next i
        End Sub

#End Region

#Region "Edit Collection"

        ''' <summary>
        ''' for Paste function
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                           ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, ByVal IsPrefixSuffix As Boolean) As Integer
            ' Fills rows the same way as the v2 overload, but the source entry is placed in the
            ' target row without conversion, after it is marked Appended and given the row's
            ' AbbrNo.
            Dim intFromStart As Integer
            Dim intToStart As Integer = intEditStartRow
            Dim intCnt As Integer = 0
            Dim strErrorResource As String = ""

            For intFromStart = 0 To objFromData.Count - 1
                For intToStart = intEditStartRow To objToData.Count - 1
                    If objToData(intToStart).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        objFromData(intFromStart).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                        objFromData(intFromStart).AbbrNo = objToData(intToStart).AbbrNo
                        objToData(intToStart) = objFromData(intFromStart)

                        ' An entry that claims a stored certificate but has no SmimeSetting is
                        ' marked NoExist, so Validator does not try to read certificate data for
                        ' it. Otherwise the setting takes the entry's new AbbrNo.
                        If objToData(intToStart).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            If objToData(intToStart).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData(intToStart).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData(intToStart).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(intToStart).AbbrNo
                            End If
                        End If

                        If Not Validator(objToData(intToStart), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSuffix) Then
                            objToData(intToStart).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                        ' As in the v2 overload, the next source entry searches only rows after
                        ' this one.
                        intEditStartRow = intToStart + 1
                        intCnt = intCnt + 1
                        Exit For
                    End If
                Next
            Next
            Return intCnt
        End Function

        '' PFUnlimitAMR 6022:When Delete Selected Data Invisible Data Not Isset To Blank 2013/04/02
        Public Shared Function EmptyDataCount(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As Integer
            ' Counts Registered, Appended, Deleted and Modified rows as occupied, with
            ' intRecordCount starting at zero, and returns the rest. Unlike DataCount, Deleted
            ' rows are not counted as empty. Example: 10 rows with 3 Registered, 1 Deleted and 6
            ' NotRegistered give 6 here, while DataCount reports 7 empty.
            Dim intRecordCount As Integer
            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    Select Case .EditFlag
                        Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Modified
                            intRecordCount += 1
                    End Select
                End With
            Next
            Return objAbbrCollection.Count - intRecordCount
        End Function
        '' PFUnlimitAMR 6022

#End Region ' End. Edit Collection

#End Region

    End Class


End Namespace
