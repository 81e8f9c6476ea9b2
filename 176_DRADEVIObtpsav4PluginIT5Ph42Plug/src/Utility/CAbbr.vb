' Holds shared helpers for speed-dial address entries (CAbbr) in both the V613 and v2 data models.
' They validate entries and flag failures as OnError, count used and free slots, and build the
' send-mode list, comm-line combo items and list-view columns. Entries arriving from another
' collection or the clipboard are placed into free NotRegistered slots, filtered by what the
' target device supports and validated as they land. When an entry's send mode changes group, it
' is removed from group dials and program keys, and entry data can be converted for SipFax or PKI
' mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace Utility
Public Class CAbbr
    Inherits CommonBase

    ''' <summary>
    ''' List-view subitem indices for the seven columns. CreateListColumns adds the columns in this
    ''' same order, so the index of each column matches its position.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4
    Public Const SUBITEM_WELL_USE As Integer = 5
    Public Const SUBITEM_SEARCH_KEY As Integer = 6

    ''' <summary>
    ''' Returns True only when strErrorResource comes back empty; otherwise strErrorResource holds
    ''' the resource key of the first failure found. Checks run in stages and each stage runs only
    ''' if the earlier ones left no error: a send-mode specific check (Ftp port, or the needed Box
    ''' for Box mode), then the shared Define.Validater rules, then, for Email with S/MIME,
    ''' certificate expiry against devDate.
    ''' </summary>
    Public Shared Function Validator(ByVal objAbbr As DataObjectV613.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean
        '①ValidateErrorで確認する →チェックされる内容はメソッド内で確認する。
        '②Validaterを使用してチェックする
        strErrorResource = ""
        ' Only Ftp and Box have a pre-check here; every other send mode goes straight to the
        ' shared validator below.
        Select Case objAbbr.WhatIsMySendMode
            Case SendModeType.Ftp
                CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
            Case SendModeType.Box
                ' An empty strUseBoxID skips the Box check. Any other value is passed through
                ' CBool, so it must be a Boolean string such as "True" or "False", or the
                ' conversion throws.
                If strUseBoxID <> "" Then
                    CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                End If
        End Select
        ' Define.Validater is shared state. Execute leaves ErrorStatus and ErrorFormatPatternValue
        ' behind, and those are read right away to build the resource key.
        If strErrorResource = "" AndAlso Define.Validater.Execute(objAbbr, IsPrefixSuffix) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
        End If
        If strErrorResource = "" AndAlso objAbbr.WhatIsMySendMode = SendModeType.Email Then
            With objAbbr.SendConfiguration.AddressInfo
                ' Only entries marked "Exist" carry certificate data; the X509Certificate is built
                ' from the raw CertData bytes of SmimeSetting.
                If .SmimeData = "Exist" Then
                    Dim cert As New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                    Try
                        ' Both sides are parsed with CDate, so the certificate's expiration string
                        ' and devDate must be in a date format the current culture can read. An
                        ' expiry strictly before the device date gives Error_SMime_File; expiring
                        ' on that same moment passes.
                        If CDate(cert.GetExpirationDateString) < CDate(devDate) Then
                            strErrorResource = "Error_SMime_File"
                        End If
                    Finally
                        cert = Nothing
                    End Try
                End If
            End With
        End If
        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validates only entries where IsEntry is true and marks each one that fails as OnError.
    ''' Entries that pass keep their current EditFlag, so an earlier OnError is never cleared here.
    ''' The shared strErrorResource is safe to reuse because Validator empties it at the start of
    ''' each call.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
        Dim strErrorResource As String = ""
        For Each objAbbr As DataObjectV613.Device.Address.CAbbr In objAbbrCollection
            With objAbbr
                If .IsEntry AndAlso Validator(objAbbr, strErrorResource, sUseBoxID, devDate, IsPrefixSuffix) = False Then
                    .EditFlag = EEditFlag.OnError
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the search key of every entry whose key is in the fixed set below to "Other"; keys
    ''' outside that set are left as they are. GetPasteEnableData calls this for devices whose
    ''' market area is not Japan.
    ''' </summary>
    Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection)
        For Each objAbbr As DataObjectV613.Device.Address.CAbbr In objAbbrCollection
            If IsJapaneseSearchKey(objAbbr) Then
                objAbbr.SearchKey = "Other"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True for the ten listed keys, "Aa" through "RaWa" plus "Ha", "Ma" and "Ascii"; any
    ''' other value, including an empty one, gives False. The comparison is case-sensitive under the
    ''' default Option Compare Binary.
    ''' </summary>
    Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV613.Device.Address.CAbbr) As Boolean
        Select Case objAbbr.SearchKey
            Case "Aa", "Ka", "Sa", "Ta", "Na", "Ya", "RaWa"
                Return True
            Case "Ha", "Ma", "Ascii"
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Overload of the same search-key rewrite for the v2 data model's collection.
    ''' </summary>
    Public Shared Sub ConvertItemData(ByVal objAbbrCollection As v2.DataObject.Device.Address.CAbbrCollection)
        For Each objAbbr As v2.DataObject.Device.Address.CAbbr In objAbbrCollection
            If IsJapaneseSearchKey(objAbbr) Then
                objAbbr.SearchKey = "Other"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same key set and result as the V613 overload, applied to a v2 entry.
    ''' </summary>
    Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As v2.DataObject.Device.Address.CAbbr) As Boolean
        Select Case objAbbr.SearchKey
            Case "Aa", "Ka", "Sa", "Ta", "Na", "Ya", "RaWa"
                Return True
            Case "Ha", "Ma", "Ascii"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Counts entries flagged Registered, Appended or Deleted into intEntryCount and treats every
    ''' other entry as empty. Modified and OnError entries therefore end up in intEmptyCount here,
    ''' unlike EmptyDataCount below, which counts Modified as used. intErrorCount is only reset to
    ''' zero.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0
        For Each objAbbr As DataObjectV613.Device.Address.CAbbr In objAbbrCollection
            Select Case objAbbr.EditFlag
                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Deleted
                    intEntryCount += 1
            End Select
        Next
        ' Worked example: a 100-slot collection with 30 counted entries gives intEmptyCount = 70.
        intEmptyCount = objAbbrCollection.Count - intEntryCount
    End Sub

    ''' <summary>
    ''' Appends the ten send-mode names in a fixed order to whatever strSendModeList already holds.
    ''' Passing Nothing starts a new list; passing an existing array appends after its last element,
    ''' so calling this twice repeats every name.
    ''' </summary>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), ByVal objParameterInfo As GUI.CParameterInfo, ByVal objDeviceInfo As DataObjectV613.CDevice)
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
    ''' Grows the array by one element per call. Example: an array with 2 elements has UBound 1, so
    ''' intCount is 2, ReDim Preserve resizes it to 3 elements, and the new name goes in index 2.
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
    '2013/12/25 CAddressDataRefer表示対応 追加_Add_ST
    Public Shared Function IsEdited(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection) As Boolean
        Return objAbbrCollection.IsEdited
    End Function
    Public Shared Function IsError(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection) As Boolean
        Return objAbbrCollection.IsError
    End Function
    '2013/12/25 CAddressDataRefer表示対応 追加_Add_ED
    Public Shared Function AddressAbbr(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As DataObjectV613.Device.Address.CAbbrCollection, ByVal intEditStartRow As Integer, ByVal IsPrefixSUffix As Boolean) As Integer
        Dim intEditStartRowNew As Integer
        Dim intCounter As Integer
        Dim strErrorResource As String = ""

        intEditStartRowNew = intEditStartRow
        intCounter = 0

        For intCount As Integer = 0 To objFromData.Count - 1
            ' The scan resumes after the slot filled last, so each free slot is used at most once.
            ' Example: start row 3, slot 4 in use, slots 3 and 5 free: the first item goes to 3,
            ' the next scan starts at 4, and the second item goes to 5; the result is 2.
            For intEditCount As Integer = intEditStartRowNew To objToData.Count - 1 Step 1
                If objToData(intEditCount).EditFlag = EEditFlag.NotRegistered Then
                    ' The flag and number are set on the v2 source before conversion, so the
                    ' converted entry carries them. This also changes the caller's source
                    ' collection.
                    objFromData(intCount).EditFlag = v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    objFromData(intCount).AbbrNo = objToData(intEditCount).AbbrNo

                    objToData(intEditCount) = DataConvertV613.UnityToUnity.V20toV613.Address.CAbbr.ConvertItem(objFromData(intCount), Nothing)

                    ' Boolean.TrueString makes Validator run the Box check with CBool("True"). The
                    ' current local time, as a string, serves as the device date for the S/MIME
                    ' expiry test.
                    If Validator(objToData(intEditCount), strErrorResource, Boolean.TrueString, CDate(Now).ToString, IsPrefixSUffix) = False Then
                        objToData(intEditCount).EditFlag = EEditFlag.OnError
                    End If

                    intEditStartRowNew = intEditCount + 1
                    intCounter = intCounter + 1
                    Exit For
                End If
            Next
        Next

        Return intCounter
    End Function

    Public Shared Function GetComLineItemList(ByVal objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting) As ArrayList
        Dim al As New ArrayList
        With al
            .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("None" _
                            , CResource.GetResource("CommLine_None", "", "")))

            .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line1" _
                           , CResource.GetResource("CommLine_1", "", "")))

            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line2" _
                            , CResource.GetResource("CommLine_2", "", "")))
            End If

            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line3" _
                            , CResource.GetResource("CommLine_3", "", "")))
            End If

            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line4" _
                            , CResource.GetResource("CommLine_4", "", "")))
            End If
        End With

        Return al
    End Function
    ''' <summary>
    ''' Each column gets its SUBITEM index, a localized header, a width, an alignment and a final
    ''' True flag. The address column is given width -2, unlike the fixed pixel widths of the other
    ''' columns.
    ''' </summary>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
        With objListColumnCollection
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_NAME, CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_WELL_USE, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_SEARCH_KEY, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))
        End With
        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' ListView.Clear removes all items as well as all columns, so any rows must be reloaded after
    ''' this call. Columns are then re-added in collection order.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            .Clear()
            For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Builds a new collection holding copies of the clipboard entries that the target device can
    ''' accept. Whether an entry is kept depends on its send mode, the device's support flags and
    ''' objParameterInfo checks. Entries pasted from a different device, judged by MAC address, get
    ''' their reference licence set to "Level". Outside the Japan market, search keys are then
    ''' converted.
    ''' </summary>
    Public Shared Function GetPasteEnableData( _
            ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal objClipAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection, _
            ByVal objMyDeviceInfo As DataObjectV613.CDevice, _
            ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal objParameterInfo As GUI.CParameterInfo) As DataObjectV613.Device.Address.CAbbrCollection
        Dim objClipData As DataObjectV613.Device.Address.CAbbr = Nothing
        Dim objMyData As New DataObjectV613.Device.Address.CAbbrCollection

        For Each objAbbr As DataObjectV613.Device.Address.CAbbr In objClipAbbrCollection
            ' Reset for each entry, so a send mode that is not accepted leaves Nothing and the
            ' entry is dropped.
            objClipData = Nothing
            With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Select Case objAbbr.WhatIsMySendMode
                    Case SendModeType.Box
                        ' Box entries are kept only when pasting back onto the same device, judged
                        ' by an equal MAC address.
                        If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                            objClipData = objAbbr.Copy
                        End If
                    Case SendModeType.Fax
                        ' Fax entries are also accepted on devices without fax support when
                        ' Prefix/Suffix is enabled and an HDD is installed.
                        If .IsSupportFax OrElse (objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then  '2015/04/09 Prefix/Suffixの場合は対応する機種でなくてもクリップボードを使用して貼り付けを行う
                            objClipData = objAbbr.Copy
                            ' A manually set comm line that the target device lacks falls back to
                            ' "None"; automatic comm-line settings are left untouched. Unlike
                            ' AddressAbbr below, a "ReceiveOnly" line setting is not checked here.
                            If objClipData.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False Then
                                If objClipData.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line2" And .IsSupportFax2nd = False Then
                                    objClipData.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                                If objClipData.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line3" And .IsSupportFax3rd = False Then
                                    objClipData.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                                If objClipData.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line4" And .IsSupportFax4th = False Then
                                    objClipData.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If
                        End If
                    Case SendModeType.Email
                        objClipData = objAbbr.Copy
                    Case SendModeType.Ftp, SendModeType.Smb
                        If .IsSupportScan Then
                            objClipData = objAbbr.Copy
                            '2015/10/30 ご要望No.2265対応 Add_ST
                            If objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                                objClipData.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                                objClipData.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                            End If
                            '2015/10/30 ご要望No.2265対応 Add_ED
                        End If
                    Case SendModeType.Ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objClipData = objAbbr.Copy
                        End If
                    Case SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objClipData = objAbbr.Copy
                        End If
                    Case SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objClipData = objAbbr.Copy
                        End If
                    Case SendModeType.WebDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objClipData = objAbbr.Copy
                        End If
                End Select
                If IsNothing(objClipData) = False Then
                    ' Only a cross-device paste rewrites the reference licence. A group number of
                    ' "0" is raised to "1"; other group numbers carry over.
                    If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                        objClipData.ReferLicence.UseReferLicence = "Level"
                        objClipData.ReferLicence.ReferPossibleLevel = objAbbr.ReferLicence.ReferPossibleLevel
                        If objClipData.ReferLicence.ReferGroupNo = "0" Then
                            objClipData.ReferLicence.ReferGroupNo = "1"
                        End If
                    End If
                    If Not objClipData Is Nothing Then
                        ' The entry that is added is a second copy, so later changes to
                        ' objClipData do not reach objMyData.
                        objMyData.Add(objClipData.Copy)
                    End If
                End If
            End With
        Next

        If objMyDeviceInfo.WhatIsMyMarketArea <> MarketAreaType.Japan Then
            ConvertItemData(objMyData)
        End If

        Return objMyData
    End Function

    ''' <summary>
    ''' Runs when a speed-dial entry's send mode is edited. It returns OK without changes when the
    ''' entry is NotRegistered or the send-mode group is unchanged. Otherwise it asks for
    ''' confirmation: No returns No with nothing changed, and Yes unlinks the entry from group dials
    ''' and program keys of a different group, refreshes the list view and returns OK.
    ''' </summary>
    Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As DataObjectV613.Device.Address.CAbbr, _
                                                       ByVal objEditAbbr As DataObjectV613.Device.Address.CAbbr, _
                                                       ByVal objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection, _
                                                       ByVal objProgramKeyCollection As DataObjectV613.Device.Address.CProgramKeyCollection, _
                                                       ByVal objParameterInfo As GUI.CParameterInfo _
                                                       ) As DialogResult
        Dim intCount As Integer = 0
        Dim intPos As Integer = -1
        Dim intMemberCount As Integer = -1

        '送信モードのグループ取得
        Dim GroupType As SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
        ' The groups are compared rather than the modes themselves, so moving between Ftp and Smb,
        ' both Scan, needs no unlinking.
        Dim NewGroupType As SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

        '差がない場合は処理なし
        If objEditAbbr.EditFlag = EEditFlag.NotRegistered Then
            Return DialogResult.OK
        Else
            If (NewGroupType = GroupType) Then
                Return DialogResult.OK
            End If

            'グループ処理
            Dim msgBox As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

            Dim dlgResult As DialogResult = msgBox.ShowYesNoMsg("Message_ComfirmChangeComMode")

            If DialogResult.No = dlgResult Then
                Return DialogResult.No
            Else
                'グループ処理
                For Each objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    With objGroupAbbr
                        If .IsEntry Or .IsError Then 'チェックの漏れ修正 2020/01/23
                            '2モードの場合はグループ解除、アドレスは削除しない
                            If Not NewGroupType = SendGroupType.DoNotCare AndAlso Not .WhatIsMySendGroup = NewGroupType Then
                                'アドレス削除
                                intPos = -1
                                intMemberCount = .AbbrNoList.Count
                                For intCount = 0 To intMemberCount - 1
                                    ' Members are matched by comparing AbbrNo values as integers,
                                    ' so stored forms such as "007" and "7" match. Only the first
                                    ' match is removed.
                                    If CInt(.AbbrNoList(intCount)) = CInt(objEditAbbr.AbbrNo) Then
                                        intPos = intCount
                                        Exit For
                                    End If
                                Next
                                If intPos <> -1 Then
                                    .AbbrNoList.RemoveAt(intPos)
                                    ' A group marked Deleted that had this member removed is set
                                    ' back to Registered.
                                    If .EditFlag = EEditFlag.Deleted Then
                                        .EditFlag = EEditFlag.Registered
                                    End If
                                    intMemberCount = intMemberCount - 1
                                End If

                                'メンバーなしはグループ削除
                                If intMemberCount = 0 Then
                                    CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                                End If
                            End If
                        End If
                    End With
                Next
                'プログラムキーの削除
                For Each objProgramKey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                    ' Only program keys that dial a single speed-dial entry (send mode Abbr) with
                    ' this AbbrNo are deleted, under the same group rule as the group dials above.
                    If objProgramKey.IsEntry Or objProgramKey.IsError Then 'チェックの漏れ修正 2020/01/23
                        If Not NewGroupType = SendGroupType.DoNotCare AndAlso Not objProgramKey.WhatIsMySendGroup = NewGroupType Then
                            If objProgramKey.WhatIsMySendMode = SendModeType.Abbr Then
                                If CInt(objProgramKey.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                                    CProgramKey.DeleteProgramKey(objProgramKey)
                                End If
                            End If
                        End If
                    End If
                Next

                ' The list view is refreshed only on the Yes path, after all unlinking is done.
                objParameterInfo.UpdateListViewByDeleteSpeedDial()
                Return DialogResult.OK
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps a send-mode string to its group: Ftp and Smb map to Scan, Fax maps to Fax, and the
    ''' other listed names, including an empty string, map to DoNotCare.
    ''' </summary>
    Private Shared Function GetSendGroupType(strSendMode As String) As SendGroupType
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
            Case "" '空のデータが存在した場合の対応
                Return SendGroupType.DoNotCare
            Case "SipFax"
            Case "IPAddressFax"

            Case Else

        End Select
    End Function

    ''' <summary>
    ''' 変更された送信モードを対応する機種に合わせて変更
    ''' </summary>
    ''' <param name="objAbbrCollection">対象のCAbbrCollection</param>
    ''' <param name="_SendMode">ユーザーが指定した送信モード</param>
    ''' <param name="_TargetModel">ユーザーが指定した対応機種</param>
    ''' <remarks>CAbbr個別。</remarks>
    Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection _
                                      , ByVal _SendMode As DataObjectV613.Device.Common.CEnumDefine.SendModeType _
                                      , ByVal _TargetModel As DataObjectV613.Device.Common.CEnumDefine.TargetModelType)
        ' Only SipFax changes anything; for Fax and every other mode the collection is left as it
        ' is.
        Select Case _SendMode
            Case SendModeType.Fax
            Case SendModeType.SipFax
                ' Every entry in the collection is switched, whatever its current mode. The fax
                ' phone number moves to SipFaxMode and the FaxMode number is emptied. The target
                ' model is written into NetworkFaxMode.Model.
                For Each objAbbr As DataObjectV613.Device.Address.CAbbr In objAbbrCollection
                    '送信モードクラスごと変更
                    objAbbr.SendConfiguration.AddressInfo.SendMode = SendModeType.SipFax.ToString
                    '送信モード切り替えに伴って、FaxModeとSipFaxModeで値の持ち方を変更している項目の変換を行う
                    '電話番号
                    objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""

                    'ネットワークファクスを変更
                    objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Appends V613 conversions of every v2 item to objToData. The target is not cleared first, and
    ''' the converted items take no slot numbers or flags from the target.
    ''' </summary>
    Public Shared Sub ConvertCollection(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As DataObjectV613.Device.Address.CAbbrCollection)

        For intCount As Integer = 0 To objFromData.Count - 1
            objToData.Add(DataConvertV613.UnityToUnity.V20toV613.Address.CAbbr.ConvertItem(objFromData(intCount), Nothing))
        Next
    End Sub

    ''' <summary>
    ''' Same slot-filling scheme as the v2 overload: each source item takes the next NotRegistered
    ''' slot from intEditStartRow onward, gets the slot's AbbrNo and an Appended flag, and is
    ''' validated; the number placed is returned. Here the source object is stored in the slot
    ''' without conversion. S/MIME data and manual comm lines are then adjusted to the slot and the
    ''' device.
    ''' </summary>
    Public Shared Function AddressAbbr(ByVal objFromData As DataObjectV613.Device.Address.CAbbrCollection, ByVal objToData As DataObjectV613.Device.Address.CAbbrCollection, ByVal intEditStartRow As Integer, ByVal IsPrefixSuffix As Boolean, ByVal objSupportFunction As DataObjectV613.Device.AdminSetting.DetailInfo.CSupportFunction, ByVal objMultiLinesLineSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting) As Integer
        Dim intEditStartRowNew As Integer = intEditStartRow
        Dim intNewRowCount As Integer = 0
        Dim strErrorResource As String = ""

        For intRowCount As Integer = 0 To objFromData.Count - 1
            '重複編集用に空き番号を保持しておく
            For intEditIndex As Integer = intEditStartRowNew To objToData.Count - 1 Step 1
                If objToData(intEditIndex).EditFlag = EEditFlag.NotRegistered Then
                    objFromData(intRowCount).EditFlag = EEditFlag.Appended
                    objFromData(intRowCount).AbbrNo = objToData(intEditIndex).AbbrNo

                    '編集領域にデータを反映
                    objToData(intEditIndex) = objFromData(intRowCount)

                    ' An entry claiming S/MIME data without a setting object is marked "NoExist".
                    ' Otherwise the certificate's AddressNo is set to the new slot number, so it
                    ' follows the entry to its new position.
                    If objToData(intEditIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                        If objToData(intEditIndex).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                            objToData(intEditIndex).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                        Else
                            objToData(intEditIndex).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(intEditIndex).AbbrNo
                        End If
                    End If

                    '機種FAX非対応でFAXタイプをコピーした時、CommLineを手動設定になっていた場合、回線自動情報に書き換える 2017/9/25 仕様修正スレ#122880対応
                    With objToData(intEditIndex)
                        ' A manual fax comm line falls back to "None" when the device lacks that
                        ' line or the line is set to "ReceiveOnly". The checks run in sequence,
                        ' but a line changed to "None" matches none of the later tests.
                        If .WhatIsMySendMode = SendModeType.Fax Then
                            If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then    '2019/06/20 追加・修正 修正 スレ#172783対応
                                If Not objSupportFunction.IsSupportFax2nd OrElse objMultiLinesLineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If
                            If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then    '2019/06/20 追加・修正 修正 スレ#172783対応
                                If Not objSupportFunction.IsSupportFax3rd OrElse objMultiLinesLineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If
                            If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then    '2019/06/20 追加・修正 修正 スレ#172783対応
                                If Not objSupportFunction.IsSupportFax4th OrElse objMultiLinesLineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                    .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If
                            End If
                        End If
                    End With

                    'データチェック開始
                    If Validator(objToData(intEditIndex), strErrorResource, Boolean.TrueString, CDate(Now).ToString, IsPrefixSuffix) = False Then
                        objToData(intEditIndex).EditFlag = EEditFlag.OnError
                    End If

                    intEditStartRowNew = intEditIndex + 1
                    intNewRowCount = intNewRowCount + 1
                    Exit For
                End If
            Next
        Next

        Return intNewRowCount
    End Function

    ''' <summary>未使用件数を取得します。</summary>
    Public Shared Function EmptyDataCount(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection) As Integer
        Dim intCountEmpty As Integer
        For Each objAddress As DataObjectV613.Device.Address.CAbbr In objAbbrCollection
            Select Case objAddress.EditFlag
                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    intCountEmpty += 1
            End Select
        Next
        Return objAbbrCollection.Count - intCountEmpty
    End Function

    'PKIモード対応 2015/05/06
    ''' <summary>
    ''' PKI対応 2015/09/03
    ''' </summary>
    ''' <param name="objAbbrCollection">対象のCAbbrCollection</param>
    Public Shared Sub ConvertSendMode4PKI(ByVal objAbbrCollection As DataObjectV613.Device.Address.CAbbrCollection)
        ' Only entries whose SendMode string is exactly "Smb" have their account user and password
        ' cleared. Other fields and other send modes stay as they are.
        For Each objAbbr As DataObjectV613.Device.Address.CAbbr In objAbbrCollection
            If objAbbr.SendConfiguration.AddressInfo.SendMode = "Smb" Then
                'アカウント
                objAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                objAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
            End If
        Next
    End Sub

End Class
End Namespace
