' Supports listing, validating, pasting, importing and converting address entries held in
' CAbbrCollection, for both the V20 and V345 data objects. Validator is the shared check: import,
' paste-into-free-slot and copy paths call it per entry and flag failures as OnError instead of
' rejecting them. AddressAbbr fills free NotRegistered slots of a target collection in order and
' returns how many it filled. GetPasteEnableData filters clipboard entries against the target
' device's capabilities. LinkCancelToGroupAndProgram unlinks an entry from groups and program keys
' when its send mode moves to another send-group category. Error text travels as a resource key
' string passed ByRef, and an empty key means valid.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace Utility
    Public Class CAbbr
        Inherits CommonBase

#Region "Constant of sub item"
        ''' <summary>
        ''' Subitem indexes of the list view. CreateListColumns passes each one as its column's
        ''' position, so the values 0 to 6 must match the order of the Add calls there.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Runs up to three stages and returns True only if strErrorResource is still empty at the
        ''' end. The first stage that sets a key stops the later stages. An empty strUseBoxID skips
        ''' the Box pre-check. devDate is only read for Email entries that carry an S/MIME
        ''' certificate.
        ''' </summary>
        Public Shared Function Validator(ByVal objAbbr As Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String) As Boolean

            ' Cleared first because ImportDataValidator and AddressAbbr reuse one variable across
            ' calls. Without this, a key left from an earlier entry would mark later valid entries
            ' as failed.
            strErrorResource = ""

            ' Only Box and Ftp entries get a pre-check here. Every other send mode goes straight
            ' to the general rule set.
            Select Case objAbbr.WhatIsMySendMode
                Case Device.Common.CEnumDefine.SendModeType.Box
                    If strUseBoxID <> "" Then
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                    End If

                Case SendModeType.Ftp
                    ' The third argument is the FTP port number taken from the Define.Validater
                    ' address definition.
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
            End Select

            If strErrorResource = "" Then
                ' ErrorStatus and ErrorFormatPatternValue are read immediately after Execute, so
                ' they describe this entry's failure. ToResource turns them into the resource key.
                If Define.Validater.Execute(objAbbr) = False Then
                    strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                End If
            End If

            If strErrorResource = "" Then
                If objAbbr.WhatIsMySendMode = SendModeType.Email Then
                    Dim objAddressInfo As Device.Address.Parameter.CAddressInfo = objAbbr.SendConfiguration.AddressInfo
                    ' The certificate check only runs when the flag is the literal "Exist".
                    ' AddressAbbr resets the flag to "NoExist" when no SmimeSetting object is
                    ' present, so this line is not reached without one.
                    If objAddressInfo.SmimeData = "Exist" Then
                        ' The certificate is built from the stored certificate data. The Finally
                        ' block resets it whether the date comparison succeeds or throws.
                        Dim cert As New System.Security.Cryptography.X509Certificates.X509Certificate(objAddressInfo.SmimeSetting.CertData)
                        Try
                            ' Both strings are parsed with CDate under the current culture, and a
                            ' parse failure propagates after Finally runs. The test is a strict
                            ' less-than: an expiry one day before devDate yields
                            ' "Error_SMime_File", while an expiry equal to devDate passes.
                            If CDate(cert.GetExpirationDateString()) < CDate(devDate) Then
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            cert.Reset()
                            cert = Nothing
                        End Try
                    End If
                End If
            End If

            If strErrorResource = "" Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Only entries with IsEntry set are checked. A failing entry gets EditFlag OnError, and a
        ''' passing one keeps its current flag. The error key itself is discarded, and Validator
        ''' clears it at each call.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As Device.Address.CAbbrCollection,
                                              ByVal sUseBoxID As String,
                                              ByVal devDate As String)
            Dim strErrorResource As String = ""

            For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    If .IsEntry = True Then
                        'validate check
                        If Validator(objAbbr, strErrorResource, sUseBoxID, devDate) = False Then
                            .EditFlag = EEditFlag.OnError
                        End If
                    End If
                End With
            Next


        End Sub

        ''' <summary>
        ''' Replaces each search key in the fixed set checked by IsJapaneseSearchKey with "Other"
        ''' and leaves every other value unchanged. For example, "Ka" becomes "Other", and "Other"
        ''' stays "Other".
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As Device.Address.CAbbrCollection)
            For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) = True Then
                    objAbbr.SearchKey = "Other"
                End If
            Next

        End Sub

        ''' <summary>
        ''' A membership test on ten fixed search-key strings. Any value outside them, including an
        ''' empty string, returns False.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa"
                    Return True
                Case "Ka"
                    Return True
                Case "Sa"
                    Return True
                Case "Ta"
                    Return True
                Case "Na"
                    Return True
                Case "Ha"
                    Return True
                Case "Ma"
                    Return True
                Case "Ya"
                    Return True
                Case "RaWa"
                    Return True
                Case "Ascii"
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' The V20 overload has the same behaviour and uses the same ten-key set. Both data
        ''' versions therefore map a given key to the same result.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As V20.Device.Address.CAbbrCollection)
            For Each objAbbr As V20.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) = True Then
                    objAbbr.SearchKey = "Other"
                End If
            Next

        End Sub
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As V20.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa"
                    Return True
                Case "Ka"
                    Return True
                Case "Sa"
                    Return True
                Case "Ta"
                    Return True
                Case "Na"
                    Return True
                Case "Ha"
                    Return True
                Case "Ma"
                    Return True
                Case "Ya"
                    Return True
                Case "RaWa"
                    Return True
                Case "Ascii"
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Counts entries whose flag is Modified, Appended or Registered. The empty count is the
        ''' remainder, so OnError and NotRegistered entries fall into it. For example, with 10
        ''' entries of which 3 are Registered, 1 is Modified and 1 is OnError, the entry count is 4
        ''' and the empty count is 6.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAbbrCollection As Device.Address.CAbbrCollection,
                         ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                Select Case objAbbr.EditFlag
                    Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                        intEntryCount = intEntryCount + 1
                End Select
            Next

            intEmptyCount = objAbbrCollection.Count - intEntryCount

        End Sub

        ''' <summary>
        ''' Appends ten send-mode names in a fixed order to whatever array is passed in. Passing
        ''' Nothing produces a fresh ten-element array, while a filled array grows by ten. Items are
        ''' added unconditionally.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), ByVal objParameterInfo As GUI.CParameterInfo, ByVal objDeviceInfo As CDevice)

            AddSendModeList(strSendModeList, "Email")
            'MiOpPH7 (devel) CSI-46 fax,ftp,webdav,smb,ipadress_fax,sip_fax,ifaxはすべてコンボリストに追加する必要がある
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
        ''' Grows the array by exactly one slot per call. For example, an array with UBound 2 (three
        ''' items) gives intArrayCount 3, is resized to indexes 0 to 3 keeping its contents, and
        ''' receives the new mode at index 3.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode

            Else
                Dim intArrayCount As Integer = UBound(strSendModeList) + 1

                ReDim Preserve strSendModeList(intArrayCount)

                strSendModeList(intArrayCount) = strSendMode

            End If
        End Sub

        Public Shared Function IsEdited(ByVal objAbbrCollection As Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsEdited
        End Function

        Public Shared Function IsError(ByVal objAbbrCollection As Device.Address.CAbbrCollection) As Boolean
            Return objAbbrCollection.IsError
        End Function

        ''' <summary>
        ''' Places each V20 source entry into the next NotRegistered slot of the V345 target,
        ''' starting at intEditStartRow. Sources left over once no free slot remains are dropped,
        ''' and the return value counts only placed entries. For example, with start row 4, free
        ''' slots at 5 and 7 and three sources, the entries go to slots 5 and 7 and the method
        ''' returns 2.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As V20.Device.Address.CAbbrCollection,
                                           ByVal objToData As Device.Address.CAbbrCollection,
                                           ByVal intEditStartRow As Integer) As Integer

            Dim intAddCount As Integer = 0
            Dim i As Integer
            Dim j As Integer
            Dim intErrorStartIndex As Integer = intEditStartRow
            Dim strErrorResource As String = ""

            For i = 0 To objFromData.Count - 1
                For j = intErrorStartIndex To objToData.Count - 1
                    If objToData(j).EditFlag = EEditFlag.NotRegistered Then
                        ' The Appended flag and the slot's number are set on the source before
                        ' conversion, so the converter receives them together with the rest of the
                        ' entry.
                        objFromData(i).EditFlag = EEditFlag.Appended
                        objFromData(i).AbbrNo = objToData(j).AbbrNo
                        objToData(j) = New DataConvertV345.UnityToUnity.V20toV345.Address.CAbbr().ConvertItem(objFromData(i), Nothing)
                        ' "True" is passed as the box ID, which is non-empty, so Box entries get
                        ' the Box pre-check. The current time is used as the device date for the
                        ' certificate expiry check.
                        If Validator(objToData(j), strErrorResource, True.ToString, Now.ToString) = False Then
                            objToData(j).EditFlag = EEditFlag.OnError
                        End If
                        ' Scanning for the next source resumes after this slot. Every slot before
                        ' it was already found not free or has just been filled, so no free slot
                        ' is skipped and none is filled twice.
                        intErrorStartIndex = j + 1
                        intAddCount = intAddCount + 1
                        Exit For
                    End If
                Next
            Next

            Return intAddCount
        End Function

#Region "List View"

        ''' <summary>
        ''' Each item pairs a stored line value with localized display text. "Line1" is also the
        ''' value GetPasteEnableData forces onto fax entries for devices without a second line.
        ''' </summary>
        Public Shared Function GetComLineItemList() As ArrayList

            Dim objComLineList As New ArrayList

            With objComLineList
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("None", Library.CResource.GetResource("CommLine_None", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line1", Library.CResource.GetResource("CommLine_1", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line2", Library.CResource.GetResource("CommLine_2", "", "")))
            End With

            Return objComLineList

        End Function

        ''' <summary>
        ''' Each column is built from a resource caption, a width, an alignment and the SUBITEM
        ''' constant that gives its position.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection

                '名前            位置            サイズ        Alignment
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
        ''' ListView.Clear removes both items and columns. The columns are then rebuilt in the
        ''' collection's order, and any rows must be added again afterwards.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView
                lstView.Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

#End Region

        ''' <summary>
        ''' Keeps only those clipboard entries the target device can use, decided per send mode. Box
        ''' entries survive only when both MAC addresses match. Email entries always survive. Send
        ''' modes not listed below, such as None, are dropped. Accepted entries are copied into a
        ''' new collection, so the clipboard collection itself is not added to the result.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                                  ByVal objClipAbbrCollection As Device.Address.CAbbrCollection,
                                                  ByVal objMyDeviceInfo As CDevice,
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                                  ByVal objParameterInfo As GUI.CParameterInfo) As Device.Address.CAbbrCollection

            Dim objEnableAbbrCollection As New Device.Address.CAbbrCollection

            For Each objClipAbbr As Device.Address.CAbbr In objClipAbbrCollection
                Dim objSupportedAbbr As Device.Address.CAbbr = Nothing
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction  ' V34(2-1) M-C2 TypeC Remote Control
                    Select Case objClipAbbr.WhatIsMySendMode
                        Case SendModeType.Box
                            If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                                objSupportedAbbr = objClipAbbr.Copy
                            End If
                        Case SendModeType.Fax
                            If .IsSupportFax Then
                                objSupportedAbbr = objClipAbbr.Copy
                                ' When the line is not set automatically and the device reports no
                                ' second fax line, the line is forced to "Line1". An entry set to
                                ' "Line2" then stays usable on a single-line device.
                                If (objSupportedAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False) AndAlso (Not CBool(.IsSupportFax2nd)) Then    ' V35(3-1)
                                    objSupportedAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                                End If
                            End If
                        Case SendModeType.Email
                            objSupportedAbbr = objClipAbbr.Copy
                        Case SendModeType.Ftp, SendModeType.Smb
                            If .IsSupportScan Then
                                objSupportedAbbr = objClipAbbr.Copy
                            End If
                        Case SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objSupportedAbbr = objClipAbbr.Copy
                            End If
                        Case SendModeType.Box
                        Case SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objSupportedAbbr = objClipAbbr.Copy
                            End If
                        Case SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objSupportedAbbr = objClipAbbr.Copy
                            End If
                        Case SendModeType.WebDav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objSupportedAbbr = objClipAbbr.Copy
                            End If
                    End Select
                End With

                If Not IsNothing(objSupportedAbbr) Then

                    ' Differing MAC addresses mean the paste crosses devices. The licence
                    ' reference is then switched to "Level", keeping the clipboard entry's level.
                    If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                        objSupportedAbbr.ReferLicence.UseReferLicence = "Level"
                        objSupportedAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel
                        ' A group number of "0" is replaced by "1". Any other group number is
                        ' kept.
                        If objSupportedAbbr.ReferLicence.ReferGroupNo = "0" Then
                            objSupportedAbbr.ReferLicence.ReferGroupNo = "1"
                        End If
                    End If

                    If Not objSupportedAbbr Is Nothing Then
                        objEnableAbbrCollection.Add(objSupportedAbbr.Copy)
                    End If
                End If
            Next

            ' The search-key replacement runs only when the target device's market area is not
            ' Japan, and it is applied to the pasted copies rather than to the clipboard entries.
            If objMyDeviceInfo.WhatIsMyMarketArea <> MarketAreaType.Japan Then
                ConvertItemData(objEnableAbbrCollection)
            End If

            Return objEnableAbbrCollection

        End Function

        ''' <summary>
        ''' When an already-registered entry's send mode changes to another send-group category,
        ''' asks the user first, and a No answer returns without any change. On Yes, groups of a
        ''' different category lose this entry's number, groups left empty are deleted, and matching
        ''' GroupAbbr program keys are deleted. For example, Email to Fax prompts and removes the
        ''' entry from Scan-type groups, while Fax to Email prompts but removes nothing because
        ''' Email maps to DoNotCare.
        ''' </summary>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As Device.Address.CAbbr,
                                                           ByVal objEditAbbr As Device.Address.CAbbr,
                                                           ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection,
                                                           ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection,
                                                           ByVal objParameterInfo As GUI.CParameterInfo) As DialogResult

            Dim objNewGroupType As SendGroupType
            Dim objOldGroupTYpe As SendGroupType
            Dim intArrayCount As Integer
            Dim intIdx As Integer
            Dim intDeleteIdx As Integer

            objOldGroupTYpe = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            objNewGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' An entry not yet registered cannot be referenced by groups or program keys, so no
            ' prompt is needed.
            If objEditAbbr.EditFlag = EEditFlag.NotRegistered Then
                Return DialogResult.OK
            End If

            If objNewGroupType = objOldGroupTYpe Then
                Return DialogResult.OK
            End If

            With New Library.CMessageBox(objParameterInfo.MessageBoxTitle)
                If .ShowYesNoMsg("Message_ComfirmChangeComMode") = DialogResult.No Then
                    Return DialogResult.No
                End If
            End With

            For Each objGroupAbbr As Device.Address.CGroupAbbr In objGroupAbbrCollection
                With objGroupAbbr

                    ' Only groups holding data (entries or errors) are considered.
                    If (.IsEntry = True) Or (.IsError = True) Then
                        If (objNewGroupType <> SendGroupType.DoNotCare) Then
                            If .WhatIsMySendGroup <> objNewGroupType Then

                                intDeleteIdx = -1
                                ' intArrayCount tracks the list length after a possible removal,
                                ' so the empty test below sees the new size. A group whose list
                                ' was already empty is also deleted, even if it never held this
                                ' entry.
                                intArrayCount = .AbbrNoList.Count

                                For intIdx = 0 To intArrayCount - 1
                                    ' Both sides go through CInt, so numeric strings such as "007"
                                    ' and "7" match. Only the first occurrence is removed.
                                    If CInt(.AbbrNoList(intIdx)) = CInt(objEditAbbr.AbbrNo) Then
                                        intDeleteIdx = intIdx
                                        Exit For
                                    End If
                                Next

                                If intDeleteIdx <> -1 Then
                                    .AbbrNoList.RemoveAt(intDeleteIdx)
                                    ' A registered group is marked Modified, while other flags
                                    ' (for example Appended) are left as they are.
                                    If .EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                                    End If

                                    intArrayCount = intArrayCount - 1

                                End If

                                If intArrayCount = 0 Then
                                    ' The program key collection is passed along with the group
                                    ' being deleted.
                                    CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                                End If

                            End If
                        End If
                    End If

                End With
            Next

            For Each objProgramKey As Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    If (.IsEntry = True) Or (.IsError = True) Then
                        If (objNewGroupType <> SendGroupType.DoNotCare) Then
                            If .WhatIsMySendGroup <> objNewGroupType Then
                                ' Only program keys in GroupAbbr mode whose stored number equals
                                ' the edited entry's number are deleted.
                                If (.WhatIsMySendMode = SendModeType.GroupAbbr) Then
                                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then

                                        CProgramKey.DeleteProgramKey(objProgramKey)

                                    End If
                                End If

                            End If

                        End If
                    End If
                End With
            Next

            ' The list view is refreshed after every confirmed change, even when neither loop
            ' removed anything.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()

            Return DialogResult.OK

        End Function

        ''' <summary>
        ''' Maps a send-mode string to its send-group category: Ftp and Smb map to Scan, Fax maps to
        ''' Fax, and the other listed strings map to DoNotCare. "SipFax", "IPAddressFax" and any
        ''' unlisted string reach the end without a Return and therefore yield the enum's default
        ''' (zero) value.
        ''' </summary>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As SendGroupType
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
        ''' Only a SipFax target changes anything. Fax and every other value return with the
        ''' collection untouched. Every entry in the collection is converted, whatever its current
        ''' send mode.
        ''' </summary>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As Device.Address.CAbbrCollection,
                                          ByVal _SendMode As Device.Common.CEnumDefine.SendModeType,
                                          ByVal _TargetModel As Device.Common.CEnumDefine.TargetModelType)

            Select Case _SendMode
                Case SendModeType.Fax
                    Return
                Case SendModeType.SipFax
                    For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                        objAbbr.SendConfiguration.AddressInfo.SendMode = SendModeType.SipFax.ToString
                        ' The phone number is copied into SipFaxMode before FaxMode is cleared.
                        ' Reversing these two steps would lose the number.
                        objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""

                        ' The target model is stored as its enum name string.
                        objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                    Next
            End Select

        End Sub
#Region "Copy"

        ''' <summary>
        ''' Appends a converted copy of each V20 entry to the end of the target, leaving existing
        ''' target entries untouched. Unlike AddressAbbr, it does not set the flag or number and
        ''' does not validate.
        ''' </summary>
        Public Shared Sub ConvertCollection(ByVal objFromData As V20.Device.Address.CAbbrCollection,
                                            ByVal objToData As V345.Device.Address.CAbbrCollection)

            For i As Integer = 0 To objFromData.Count - 1

                objToData.Add(New DataConvertV345.UnityToUnity.V20toV345.Address.CAbbr().ConvertItem(objFromData(i), Nothing))

            Next

        End Sub
#End Region

#Region "Copy"

        ''' <summary>
        ''' Uses the same slot-filling scheme as the V20 overload, but assigns the source entry
        ''' itself into the slot without conversion. It then repairs the S/MIME link before
        ''' validating.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As V345.Device.Address.CAbbrCollection,
                                           ByVal objToData As V345.Device.Address.CAbbrCollection,
                                           ByVal intEditStartRow As Integer) As Integer

            Dim intAddCount As Integer = 0
            Dim i As Integer
            Dim j As Integer
            Dim intErrorStartIndex As Integer = intEditStartRow
            Dim strErrorResource As String = ""

            For i = 0 To objFromData.Count - 1

                For j = intErrorStartIndex To objToData.Count - 1
                    If objToData(j).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        objFromData(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                        objFromData(i).AbbrNo = objToData(j).AbbrNo
                        objToData(j) = objFromData(i)

                        ' If the flag says "Exist" but no setting object is present, the flag
                        ' becomes "NoExist", so Validator skips the certificate check that reads
                        ' SmimeSetting. Otherwise the setting's address number is updated to the
                        ' slot's new number.
                        If objToData(j).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            If objToData(j).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData(j).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData(j).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(j).AbbrNo
                            End If
                        End If

                        If Validator(objToData(j), strErrorResource, True.ToString, Now.ToString) = False Then
                            objToData(j).EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                        intErrorStartIndex = j + 1
                        intAddCount = intAddCount + 1
                        Exit For
                    End If
                Next
            Next

            Return intAddCount
        End Function

#End Region

    End Class
End Namespace
