' Gathers shared helpers for Abbr (speed-dial) entries held in v4 address-book collections:
' validation, slot counting, combo and list-column setup, clipboard paste filtering, bulk
' insertion of v2 or v4 entries into free slots, send-mode conversion and SMB credential clearing.
' Validator is the common check: ImportDataValidator and both AddressAbbr overloads call it and
' turn a False result into the OnError edit flag. The paste and insert paths filter or adjust each
' entry against the target device's support flags before storing it, and the paste path then
' rewrites search keys through ConvertItemData outside the Japan market.
' LinkCancelToGroupAndProgram uses GetSendGroupType to decide whether an edited entry must be
' pulled out of groups and program keys. No state is held between calls; every method works only
' on the objects passed in.
Option Explicit On

Imports System.Security.Cryptography.X509Certificates
Imports v40Device = DRADEVIO.bt.psa.v4.DataObjectV62
Imports v20Device = DRADEVIO.bt.psa.v2.DataObject

Namespace Utility

#Region " Class CAbbr "

    ''' <summary>
    '''   Abbr (speed dial) utility
    ''' </summary>
    Public Class CAbbr
        Inherits CommonBase

#Region " Declaration const variable "
        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_NAME As Integer = 2
        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_SEND_MODE As Integer = 3
        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_ADDRESS As Integer = 4
        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_WELL_USE As Integer = 5

        ''' <summary>
        ''' subItem index of ListView
        ''' </summary>
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

#End Region

#Region " Check Abbr "

        ''' <summary>
        ''' Runs staged checks on one entry and stops at the first failure: a send-mode check first,
        ''' then the general Define.Validater check, then the S/MIME certificate expiry check for
        ''' Email. Each later stage runs only while strErrorResource is still empty, so the caller
        ''' receives the resource key of the earliest failure. The Boolean result is simply whether
        ''' that key is still empty.
        ''' </summary>
        Public Shared Function Validator(ByVal objAbbr As v40Device.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean

            'UseBoxID判断を追加

            strErrorResource = ""

            ' Only Box and Ftp get a mode-specific check here; Fax and every other mode go
            ' straight to the general validation.
            Select Case objAbbr.WhatIsMySendMode
                Case v40Device.Device.Common.CEnumDefine.SendModeType.Fax
                    ' SendMode = Fax : Skip TX ID validation

                Case v40Device.Device.Common.CEnumDefine.SendModeType.Box
                    ' An empty box ID skips the box check entirely, so Box entries are then judged
                    ' only by the later stages.
                    If strUseBoxID <> "" Then
                        ' CheckNeccesaryBox is expected to write an error key into
                        ' strErrorResource, which makes the stages below skip.
                        Call CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                    End If
                ' The port number is checked against the limit taken from the Abbr definition in
                ' Define.Validater.
                Case v40Device.Device.Common.CEnumDefine.SendModeType.Ftp
                    ' Validate Ftp Port Number
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, _
                                                      strErrorResource, _
                                                      Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
                Case Else
                    ' Other Case Send Mode : No Action
            End Select

            ' Validate Address and Files
            If String.Equals(strErrorResource, "") Then
                ' Execute leaves its failure details in the shared Define.Validater.ErrorStatus
                ' and ErrorFormatPatternValue, so they must be read right after this call, before
                ' another validation overwrites them.
                If Define.Validater.Execute(objAbbr, IsPrefixSuffix) = False Then
                    strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                End If
            End If

            ' Validate SMime Certificate Info
            If String.Equals(strErrorResource, "") Then
                ' The certificate check applies only to Email entries whose address info says a
                ' certificate exists.
                If objAbbr.WhatIsMySendMode = v40Device.Device.Common.CEnumDefine.SendModeType.Email Then
                    Dim objAddressInfo As v40Device.Device.Address.Parameter.CAddressInfo
                    objAddressInfo = objAbbr.SendConfiguration.AddressInfo

                    If objAddressInfo.SmimeData = "Exist" Then

                        Dim objCertificate As X509Certificate
                        ' The certificate is built from the stored CertData only when SmimeData is
                        ' "Exist", so the entry's SmimeSetting must not be Nothing in that case.
                        objCertificate = New X509Certificate(objAddressInfo.SmimeSetting.CertData)
                        Try
                            ' Both dates are parsed with CDate under the current culture, so
                            ' devDate must be a string CDate can parse. A certificate expiring
                            ' before the device date fails, while one expiring on the same instant
                            ' passes.
                            If CDate(objCertificate.GetExpirationDateString()) < CDate(devDate) Then
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            objCertificate = Nothing
                        End Try
                    End If

                    objAddressInfo = Nothing
                End If
            End If

            ' True means every stage left the error key empty.
            If String.Equals(strErrorResource, "") Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

#End Region

#Region " ImportDataValidate "

        ''' <summary>
        ''' Marks every entry that is in use and fails Validator as OnError. Entries that pass keep
        ''' their current edit flag; nothing here resets an earlier OnError.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection, _
                                              ByVal sUseBoxID As String, _
                                              ByVal devDate As String, _
                                              ByVal IsPrefixSuffix As Boolean)
            ' Reused across iterations without harm, because Validator clears it at its start.
            Dim strErrorResource As String
            Dim objAbbr As v40Device.Device.Address.CAbbr

            strErrorResource = ""

            For Each objAbbr In objAbbrCollection
                With objAbbr
                    ' Slots that are not entries are skipped, so empty slots never become OnError.
                    If .IsEntry Then
                        If Validator(objAbbr, strErrorResource, sUseBoxID, devDate, IsPrefixSuffix) = False Then
                            .EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub
#End Region

#Region " ConvertItemData "

        ''' <summary>
        '''   dempoint to CAbbr
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks>
        '''   Abbrに日本語がフィルタされない不具合を修正
        '''   demepoint to SearchKey have only English information.
        ''' </remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection)
            ' Replaces the search key with "Other" on every entry whose key is one of the ten
            ' values IsJapaneseSearchKey lists. For example "Ka" becomes "Other", while "Other" or
            ' any unlisted key stays as it is.
            Dim objAbbr As v40Device.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) = True Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub

        ''' <summary>
        '''   check was japanese search key
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <returns></returns>
        ''' <remarks>
        '''   demepoint to SearchKey have only English information.
        ''' </remarks>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As v40Device.Device.Address.CAbbr) As Boolean
            ' The ten listed keys fall out of the Select to the final Return True; any other
            ' value, including an empty key, returns False at once.
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", _
                     "Ta", "Na", "Ha", _
                     "Ma", "Ya", "RaWa", _
                     "Ascii"
                    'Skip 
                Case Else
                    Return (False)
            End Select

            Return (True)
        End Function

        ''' <summary>
        '''   dempoint to CAbbr
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks>
        '''   Abbrに日本語がフィルタされない不具合を修正
        '''   demepoint to SearchKey have only English information.
        ''' </remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As v20Device.Device.Address.CAbbrCollection)
            ' Same rewrite as the v4 overload, applied to v2 entries through the v2
            ' IsJapaneseSearchKey overload.
            Dim objAbbr As v20Device.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) = True Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub

        ''' <summary>
        '''   check was japanese search key
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <returns></returns>
        ''' <remarks>
        '''   demepoint to SearchKey have only English information.
        ''' </remarks>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As v20Device.Device.Address.CAbbr) As Boolean
            ' Same test as the v4 overload: the listed keys reach Return True, and every other
            ' value returns False.
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", _
                     "Ta", "Na", "Ha", _
                     "Ma", "Ya", "RaWa", _
                     "Ascii"
                    'Skip 
                Case Else
                    Return (False)
            End Select

            Return (True)
        End Function

#End Region

#Region " DataCount "
        ''' <summary>
        ''' Counts Registered, Modified and Appended entries and treats every other slot as empty,
        ''' so OnError entries land in intEmptyCount here, unlike EmptyDataCount. Example: 10 slots
        ''' with 3 Registered, 1 OnError and 6 NotRegistered give 3 entries and 7 empty.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            Dim objAbbr As v40Device.Device.Address.CAbbr

            ' All three outputs are reset first, so values passed in by reference never leak into
            ' the result.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objAbbr In objAbbrCollection
                Select Case objAbbr.EditFlag
                    Case v40Device.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         v40Device.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         v40Device.Device.Common.CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                    Case Else
                        'Skip
                End Select
            Next

            ' Empty is derived as total minus entries, so any flag outside the three counted ones
            ' adds to it.
            intEmptyCount = objAbbrCollection.Count - intEntryCount
        End Sub
#End Region

#Region " CreateComboList "

        ''' <summary>
        ''' Create List for CSendModeCombo
        ''' </summary>
        ''' <param name="objParameterInfo"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), _
                                             ByVal objParameterInfo As GUI.CParameterInfo, _
                                             ByVal objDeviceInfo As v40Device.CDevice)
            ' Appends the ten mode names in this fixed order, whatever the device. If the array
            ' passed in already holds items, these are added after them.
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
        ''' Grows the array by one element per call, copying it through ReDim Preserve. Example:
        ''' Nothing plus "Email" gives {"Email"}; then UBound 0 plus 1 makes index 1, giving
        ''' {"Email","Fax"}. A zero-length array also works, because UBound returns -1 and the new
        ''' index becomes 0.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), _
                                           ByVal strSendMode As String)
            If (strSendModeList Is Nothing) = True Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                Dim intUbound As Integer = UBound(strSendModeList, 1) + 1
                ReDim Preserve strSendModeList(intUbound)
                strSendModeList(intUbound) = strSendMode
            End If
        End Sub


#End Region

#Region " Is editted "

        ''' <summary>
        ''' Abbr List have eddited ?
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection) As Boolean
            ' Delegates entirely to the collection's own IsEdited property.
            Return objAbbrCollection.IsEdited
        End Function

#End Region

#Region " Is error "

        ''' <summary>
        ''' Abbr List have error ?
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection) As Boolean
            ' Delegates entirely to the collection's own IsError property.
            Return objAbbrCollection.IsError
        End Function

#End Region

#Region " Address Abbr "
        ''' <summary>
        ''' Places each v2 source entry into the next NotRegistered slot of the target, starting at
        ''' intEditStartRow, and returns how many were placed. The search resumes after the last
        ''' slot used, so each slot is filled at most once and source order is kept. Example: with
        ''' target slots 2 and 4 free, a start row of 2 and three sources, the first goes to 2, the
        ''' second to 4, and the third finds no slot; the result is 2. Sources are changed in place
        ''' (EditFlag, AbbrNo).
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As v20Device.Device.Address.CAbbrCollection, _
                                           ByVal objToData As v40Device.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, _
                                           ByVal IsPrefixSUffix As Boolean) As Integer
            Dim intAddCount As Integer
            Dim intEditRow As Integer
            Dim strErrorResource As String
            Dim intLoop1 As Integer
            Dim intLoop2 As Integer

            intEditRow = intEditStartRow
            intAddCount = 0
            strErrorResource = ""

            For intLoop1 = 0 To objFromData.Count - 1
                For intLoop2 = intEditRow To objToData.Count - 1
                    ' Slots holding registered entries are skipped, never overwritten.
                    If objToData(intLoop2).EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        objFromData(intLoop1).EditFlag = v20Device.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The target slot's number is copied onto the source before conversion, so
                        ' the converted entry keeps the slot's AbbrNo.
                        objFromData(intLoop1).AbbrNo = objToData(intLoop2).AbbrNo

                        'DataObjectV20 -> DataObjectV62 変換 
                        objToData(intLoop2) = DataConvertV62.UnityToUnity.V20toV62.Address.CAbbr.ConvertItem(objFromData(intLoop1), Nothing)

                        ' Boolean.TrueString supplies a non-empty box ID, so Box entries always
                        ' get the box check, and the current time serves as the device date for
                        ' the S/MIME expiry check.
                        If CAbbr.Validator(objToData(intLoop2), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSUffix) = False Then
                            objToData(intLoop2).EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                        ' Moving the start row past the used slot makes the next source search
                        ' only later slots; once it passes the end, the inner loop no longer runs
                        ' and the remaining sources are dropped.
                        intEditRow = intLoop2 + 1
                        intAddCount += 1
                        Exit For
                    End If
                Next
            Next

            Return (intAddCount)
        End Function
#End Region

#Region "GetComLineItemList"

        ''' <summary>
        ''' Builds the communication-line combo items as key plus resource text: "None" and "Line1"
        ''' always, and Line2 to Line4 only when the device supports that line and its line setting
        ''' is not "ReceiveOnly".
        ''' </summary>
        Public Shared Function GetComLineItemList(ByVal objDeviceAdminSetting As v40Device.Device.CDeviceAdminSetting) As ArrayList
            Dim objalComLineItems As New ArrayList

            With objalComLineItems
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("None", Library.CResource.GetResource("CommLine_None", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line1", Library.CResource.GetResource("CommLine_1", "", "")))
                ' And evaluates both sides, so the line setting is read even when the line is not
                ' supported.
                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                    .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line2", Library.CResource.GetResource("CommLine_2", "", "")))
                End If
                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                    .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line3", Library.CResource.GetResource("CommLine_3", "", "")))
                End If
                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                    .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line4", Library.CResource.GetResource("CommLine_4", "", "")))
                End If
            End With

            Return (objalComLineItems)
        End Function

#End Region

#Region " CreateListColumns "

        ''' <summary>
        ''' Column indices 0 to 6 line up with the SUBITEM_ constants, so sub-item access by those
        ''' constants matches these headers.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objColumnCollection As New MainControl.CListView.CListColumnCollection

            With objColumnCollection
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(3, Library.CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
                ' The address column alone gets width -2 instead of a fixed pixel width.
                .Add(New MainControl.CListView.CListColumn(4, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(5, Library.CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(6, Library.CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))
            End With

            Return objColumnCollection
        End Function
#End Region

#Region " ResetListColumns "

        ''' <summary>
        ''' ListView.Clear removes all items as well as all columns, so any rows must be added again
        ''' after the columns are rebuilt.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)
            Dim objListColumn As MainControl.CListView.CListColumn

            With lstView
                .Clear()

                For Each objListColumn In objListColumnCollection
                    ' Columns are added in collection order, which sets their display order.
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

#End Region

#Region " GetPasteEnableData "

        ''' <summary>
        ''' Returns copies of the clipboard entries that the target device can accept, each adjusted
        ''' for that device. Box entries pass only when the clipboard came from the same device by
        ''' MAC address. Fax, scan (Ftp/Smb), Ifax, SipFax, IPAddressFax and WebDav entries pass
        ''' only when the device supports them. Email always passes, and None or any unlisted mode
        ''' is dropped. Entries from another device get their reference licence reset, and outside
        ''' the Japan market search keys are rewritten at the end.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipAbbrCollection As v40Device.Device.Address.CAbbrCollection, _
                                                  ByVal objMyDeviceInfo As v40Device.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objParameterInfo As GUI.CParameterInfo) As v40Device.Device.Address.CAbbrCollection
            Dim objPasteAbbrCollection As New v40Device.Device.Address.CAbbrCollection
            Dim objAbbr As v40Device.Device.Address.CAbbr
            Dim objClipAbbr As v40Device.Device.Address.CAbbr

            For Each objClipAbbr In objClipAbbrCollection
                ' Cleared on each pass so that a skipped mode cannot re-add the entry prepared in
                ' the previous iteration.
                objAbbr = Nothing
                Dim objSupportFunction As v40Device.Device.AdminSetting.DetailInfo.CSupportFunction
                objSupportFunction = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                Select Case objClipAbbr.WhatIsMySendMode()
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.Box
                        If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                            objAbbr = objClipAbbr.Copy
                        Else
                            'Skip Box
                        End If
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.Fax

                        ' Fax is accepted either with native fax support or with prefix/suffix
                        ' connection plus an installed HDD.
                        If objSupportFunction.IsSupportFax = True OrElse _
                            (objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso _
                            objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True) Then
                            objAbbr = objClipAbbr.Copy
                            ' Line adjustment applies only to a manually chosen line; with
                            ' automatic line info the stored line is kept unchanged.
                            If objAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False Then

                                ' An unsupported Line2, Line3 or Line4 falls back to "None";
                                ' unlike GetComLineItemList, the ReceiveOnly setting is not
                                ' consulted here.
                                If objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line2" And Not objSupportFunction.IsSupportFax2nd Then
                                    objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                                If objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line3" And Not objSupportFunction.IsSupportFax3rd Then
                                    objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                                If objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line4" And Not objSupportFunction.IsSupportFax4th Then
                                    objAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            Else
                                'Skip else
                            End If

                        Else
                            'Skip Fax
                        End If
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.Email
                        objAbbr = objClipAbbr.Copy

                    Case v40Device.Device.Common.CEnumDefine.SendModeType.Ftp, _
                         v40Device.Device.Common.CEnumDefine.SendModeType.Smb

                        If objSupportFunction.IsSupportScan Then
                            objAbbr = objClipAbbr.Copy

                            ' In PKI mode the SMB user and password are blanked on the copy; this
                            ' runs for Ftp entries as well as Smb ones.
                            If objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                                objAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                                objAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                            End If
                        Else
                            'Skip Scan
                        End If
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.Ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objAbbr = objClipAbbr.Copy
                        Else
                            'Skip Ifax
                        End If
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.None
                        'Skip None

                    Case v40Device.Device.Common.CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objAbbr = objClipAbbr.Copy
                        Else
                            'Skip SipFax
                        End If
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objAbbr = objClipAbbr.Copy
                        Else
                            'Skip IPAddressFax
                        End If
                    Case v40Device.Device.Common.CEnumDefine.SendModeType.WebDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objAbbr = objClipAbbr.Copy
                        Else
                            'Skip WebDav
                        End If


                End Select

                If IsNothing(objAbbr) = False Then
                    ' For an entry from another device, the licence is switched to level-based
                    ' reference with the clipboard entry's level, and group number "0" becomes
                    ' "1".
                    If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                        objAbbr.ReferLicence.UseReferLicence = "Level"
                        objAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel
                        If objAbbr.ReferLicence.ReferGroupNo = "0" Then
                            objAbbr.ReferLicence.ReferGroupNo = "1"
                        End If

                    End If
                    If objAbbr IsNot Nothing Then
                        ' The collection receives the result of Copy on the prepared entry, not
                        ' the prepared entry itself.
                        objPasteAbbrCollection.Add(objAbbr.Copy)
                    End If
                End If
                objSupportFunction = Nothing
            Next

            ' Abbrに日本語がフィルタされない不具合を修正
            If Not objMyDeviceInfo.WhatIsMyMarketArea = v40Device.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                ConvertItemData(objPasteAbbrCollection)
            End If

            Return (objPasteAbbrCollection)
        End Function

#End Region

#Region " Link Speed dial to Group "

        ''' <summary>
        ''' When an edit moves a speed dial into a different send group, asks for confirmation and
        ''' then unlinks it from groups and program keys of other send groups. Deleted edits and
        ''' unchanged groups return OK without prompting; a No answer returns No with nothing
        ''' changed. If the new group is DoNotCare, the user is still asked and the list view still
        ''' refreshed, but both loops remove nothing. Example: Fax to Email prompts, yet no group is
        ''' touched.
        ''' </summary>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As v40Device.Device.Address.CAbbr, _
                                                           ByVal objEditAbbr As v40Device.Device.Address.CAbbr, _
                                                           ByVal objGroupAbbrCollection As v40Device.Device.Address.CGroupAbbrCollection, _
                                                           ByVal objProgramKeyCollection As v40Device.Device.Address.CProgramKeyCollection, _
                                                           ByVal objParameterInfo As GUI.CParameterInfo) As System.Windows.Forms.DialogResult
            Dim intLoop As Integer
            Dim intAbbrNoIndex As Integer
            Dim intAbbrNoCount As Integer
            Dim objGroupAbbr As v40Device.Device.Address.CGroupAbbr
            Dim objProgramKey As v40Device.Device.Address.CProgramKey

            Dim objOriginalSendGroupType As v40Device.Device.Common.CEnumDefine.SendGroupType
            Dim objEditSendGroupType As v40Device.Device.Common.CEnumDefine.SendGroupType

            ' Both modes go through GetSendGroupType, so Ftp and Smb count as the same Scan group
            ' and switching between them never prompts.
            objOriginalSendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            objEditSendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' 新規登録・MoveSendModeの場合は処理を行わない
            If objEditAbbr.EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                Return DialogResult.OK
            End If

            ' 変更前後が同じSendGroupであれば処理を行わない
            If objEditSendGroupType = objOriginalSendGroupType Then
                Return DialogResult.OK
            End If

            Dim objMessageBox As Library.CMessageBox
            objMessageBox = New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

            ' 変更する場合は、確認メッセージを表示する

            If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = DialogResult.No Then
                Return DialogResult.No
            End If

            ' GroupからDeleteAbbrNoを持つ要素を削除する。
            For Each objGroupAbbr In objGroupAbbrCollection

                With objGroupAbbr
                    ' Only groups in use or in error are examined; empty group slots are ignored.
                    If .IsEntry = True Or .IsError = True Then
                        ' DoNotCare以外が対象
                        If objEditSendGroupType <> v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare AndAlso _
                         .WhatIsMySendGroup() <> objEditSendGroupType Then
                            ' -1 marks that the edited entry's number was not found in this group.
                            intAbbrNoIndex = -1

                            intAbbrNoCount = .AbbrNoList.Count
                            For intLoop = 0 To intAbbrNoCount - 1
                                ' Both sides go through CInt, so the match is by numeric value.
                                If CInt(.AbbrNoList.Item(intLoop)) = CInt(objEditAbbr.AbbrNo) Then
                                    intAbbrNoIndex = intLoop
                                    Exit For
                                End If
                            Next
                            If intAbbrNoIndex <> -1 Then
                                ' Only the first matching member is removed.
                                .AbbrNoList.RemoveAt(intAbbrNoIndex)

                                ' A group flagged Appended that loses this member goes back to Registered.
                                If .EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.Appended Then
                                    ' 新規追加の場合はEditFlagを戻す
                                    .EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.Registered
                                End If
                                ' The local count is lowered to mirror the removal, so the test
                                ' below sees the group's new size.
                                intAbbrNoCount -= 1
                            End If
                            ' A group with no members left is deleted. A group that was already
                            ' empty and had no match is deleted here too.
                            If intAbbrNoCount = 0 Then
                                Call CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                            End If
                        End If
                    End If
                End With

            Next

            ' ProgramKeyから該当する要素を削除する。
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Program keys are removed only when they are in use or in error, point at
                    ' this entry by number through the Abbr send mode, and belong to a send group
                    ' other than the new one.
                    If .IsEntry = True Or .IsError = True Then
                        ' DoNotCare以外が対象
                        If objEditSendGroupType <> v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare AndAlso _
                            .WhatIsMySendGroup() <> objEditSendGroupType AndAlso _
                            .WhatIsMySendMode() = v40Device.Device.Common.CEnumDefine.SendModeType.Abbr AndAlso _
                            CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(objEditAbbr.AbbrNo, Integer) Then
                            CProgramKey.DeleteProgramKey(objProgramKey)
                        End If
                    End If
                End With
            Next

            ' Runs after both loops, so the list view reflects every group and program key removed
            ' above.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()

            Return DialogResult.OK
        End Function

        ''' <summary>
        ''' 送信モードから送信グループモードを取得します
        ''' </summary>
        ''' <param name="strSendMode">送信モード</param>
        ''' <returns>送信グループモード</returns>
        ''' <remarks></remarks>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As v40Device.Device.Common.CEnumDefine.SendGroupType
            ' Email, Box, Ifax, Abbr, GroupAbbr, UniversalSend, None and an empty mode all map to
            ' DoNotCare. SipFax, IPAddressFax and any unlisted mode reach no Return, so
            ' they yield the enum's default value.
            Select Case strSendMode
                Case "Email"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Ftp"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Smb"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.Fax
                Case "Box"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Ifax"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "Abbr"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "GroupAbbr"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "UniversalSend"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare
                Case "None"
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare

                Case ""
                    Return v40Device.Device.Common.CEnumDefine.SendGroupType.DoNotCare

                Case "SipFax"

                Case "IPAddressFax"

            End Select
        End Function

#End Region

        ''' <summary>
        ''' Rewrites every entry in the collection the same way, whatever each entry's current mode.
        ''' Fax as target leaves entries untouched; SipFax moves the fax number into the SIP fax
        ''' fields; any other target does nothing.
        ''' </summary>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection, _
                                          ByVal _SendMode As v40Device.Device.Common.CEnumDefine.SendModeType, _
                                          ByVal _TargetModel As v40Device.Device.Common.CEnumDefine.TargetModelType)
            Dim objAbbr As v40Device.Device.Address.CAbbr

            If _SendMode = v40Device.Device.Common.CEnumDefine.SendModeType.Fax Then
                'Faxはコピー時なにもしない。
            ElseIf _SendMode = v40Device.Device.Common.CEnumDefine.SendModeType.SipFax Then
                For Each objAbbr In objAbbrCollection
                    'SendModeにSipFaxをセット
                    objAbbr.SendConfiguration.AddressInfo.SendMode = v40Device.Device.Common.CEnumDefine.SendModeType.SipFax.ToString

                    'Fax→SipFaxコピー時　形式はMoveであるが、値のクリア処理(Moveに合わせる)はしない。
                    '   addressInfo.FaxMode.PhoneNumberの情報をaddressInfo.SipFaxMode.PhoneNumberにコピーする。
                    objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    'FaxMode.PhoneNumberは消去(Moveにする)
                    objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""

                    ' The model is stored as the name of the TargetModelType member.
                    objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                Next
            End If

        End Sub

        ''' <summary>
        ''' CAbbrの変換処理
        ''' </summary>
        ''' <param name="objFromData">変換元のCAbbrCollection</param>
        ''' <param name="objToData">変換先のCAbbrCollection</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertCollection(ByVal objFromData As v20Device.Device.Address.CAbbrCollection, ByVal objToData As v40Device.Device.Address.CAbbrCollection)
            ' Appends converted copies to the end of the target collection; existing target items
            ' are kept, and the target is not cleared first.
            Dim intLoop As Integer

            For intLoop = 0 To objFromData.Count - 1
                objToData.Add(DataConvertV62.UnityToUnity.V20toV62.Address.CAbbr.ConvertItem(objFromData(intLoop), Nothing))
            Next
        End Sub

#Region " AddressAbbr "
        ''' <summary>
        ''' Same slot-filling walk as the v2 overload, but the v4 source object itself is stored in
        ''' the target slot, with no conversion or copy, so both collections then share that object.
        ''' Before validation it fixes S/MIME linkage and drops fax lines the device cannot use for
        ''' sending. The return value is again the number of entries placed.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As v40Device.Device.Address.CAbbrCollection, _
                                           ByVal objToData As v40Device.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, _
                                           ByVal IsPrefixSUffix As Boolean, _
                                           ByVal objSupportFunction As v40Device.Device.AdminSetting.DetailInfo.CSupportFunction, _
                                           ByVal objMultiLinesLineSetting As v40Device.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting) As Integer
            Dim intAddCount As Integer
            Dim intEditRow As Integer
            Dim strErrorResource As String
            Dim intLoop1 As Integer
            Dim intLoop2 As Integer

            intEditRow = intEditStartRow
            intAddCount = 0
            strErrorResource = ""

            For intLoop1 = 0 To objFromData.Count - 1
                For intLoop2 = intEditRow To objToData.Count - 1
                    If objToData(intLoop2).EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        objFromData(intLoop1).EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.Appended
                        objFromData(intLoop1).AbbrNo = objToData(intLoop2).AbbrNo

                        ' From here on, every change made through objToData(intLoop2) also changes
                        ' the source entry.
                        objToData(intLoop2) = objFromData(intLoop1)

                        ' A certificate flag without settings is downgraded to "NoExist", so
                        ' Validator never builds a certificate from a missing SmimeSetting.
                        ' Otherwise the settings are renumbered to the entry's new AbbrNo.
                        If objToData(intLoop2).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            If objToData(intLoop2).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData(intLoop2).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData(intLoop2).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(intLoop2).AbbrNo
                            End If
                        End If

                        ' ポリシー準拠：【FCポリシー対応】
                        With objToData(intLoop2)
                            If .WhatIsMySendMode = v40Device.Device.Common.CEnumDefine.SendModeType.Fax Then
                                ' FaxCommLine Line2
                                ' SupportFunction.IsSupportFax2nd = False or PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting = "ReceiveOnly"
                                ' -> Set CommLine = None, SendModeはFaxのまま
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then

                                    If Not objSupportFunction.IsSupportFax2nd OrElse objMultiLinesLineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If

                                ' FaxCommLine Line3
                                ' SupportFunction.IsSupportFax3rd = False or PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting = "ReceiveOnly"
                                ' -> Set CommLine = None, SendModeはFaxのまま
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then

                                    If Not objSupportFunction.IsSupportFax3rd OrElse objMultiLinesLineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If

                                ' FaxCommLine Line4
                                ' SupportFunction.IsSupportFax4th = False or PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting = "ReceiveOnly"
                                ' -> Set CommLine = None, SendModeはFaxのまま
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then

                                    If Not objSupportFunction.IsSupportFax4th OrElse objMultiLinesLineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                        End With

                        ' Validation runs after the S/MIME and line adjustments, so it judges the
                        ' entry as finally stored.
                        If CAbbr.Validator(objToData(intLoop2), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSUffix) = False Then
                            objToData(intLoop2).EditFlag = v40Device.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                        intEditRow = intLoop2 + 1
                        intAddCount += 1
                        Exit For
                    End If
                Next
            Next

            Return (intAddCount)
        End Function
#End Region


        ''' <summary>
        ''' 空データ数を取得
        ''' </summary>
        ''' <param name="objAbbrCollection">チェック対象のアドレス帳</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function EmptyDataCount(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection) As Integer
            ' Unlike DataCount, OnError entries count as occupied here, so the empty count covers
            ' only the other flags. Example: 10 slots with 3 Registered, 1 OnError and 6
            ' NotRegistered give 6.
            Dim objAbbr As v40Device.Device.Address.CAbbr
            ' Starts at zero by the default initialisation of VB locals.
            Dim intEntryCount As Integer

            For Each objAbbr In objAbbrCollection
                Select Case objAbbr.EditFlag
                    Case v40Device.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         v40Device.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         v40Device.Device.Common.CEnumDefine.EEditFlag.OnError, _
                         v40Device.Device.Common.CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                    Case Else
                        'Skip
                End Select
            Next
            Return objAbbrCollection.Count - intEntryCount
        End Function
        ''' <summary>
        ''' PKI環境の場合,ABBRレコードのUser Name,Severity Passwordの属性を空にする
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertSendMode4PKI(ByVal objAbbrCollection As v40Device.Device.Address.CAbbrCollection)

            ' Blanks the SMB user and password on every entry whose send mode string is exactly
            ' "Smb"; unlike the PKI handling in GetPasteEnableData, Ftp entries are not touched.
            Dim objAbbr As v40Device.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If objAbbr.SendConfiguration.AddressInfo.SendMode = "Smb" Then
                    objAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                    objAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty

                End If
            Next
        End Sub

    End Class

#End Region

End Namespace
