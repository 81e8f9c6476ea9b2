' Shared helpers for the program-key list screen: they validate program keys, count and delete
' them, track links from keys to Abbr and GroupAbbr address numbers, reset keys to defaults, and
' build the option lists for the edit dialogs. Every member is Shared and works only on the keys,
' collections and device objects passed in, so the class holds no state of its own. The one
' outside shared state it writes is Define.Validater, whose ErrorItem_ABBR and ErrorStatus fields
' Validator sets as it checks. Option lists are ArrayLists of CComboBoxListItem, each pairing a
' fixed code string with a label looked up by resource key. Their content depends on the key's
' send group, send mode and target model, or on the device's model type, market area and licence
' flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility
    ''' <summary>
    ''' Inside this class the bare name CProgramKey means this utility class, not the data object.
    ''' That is why every parameter spells out DataObjectV71.Device.Address.CProgramKey in full.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' These sub-item indices match the column indices 0 to 4 that CreateListColumns assigns:
        ''' status, number, name, send mode and address. A column change needs the matching constant
        ''' changed too, or sub-items land in the wrong column.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4

        ''' <summary>
        ''' Runs its checks in a fixed order and stops at the first failure: the Define.Validater
        ''' pass, the colour-model check, the Box and None send-mode checks, then the S/MIME
        ''' certificate expiry for Email keys. The result is True only when strErrorResource is
        ''' still empty at the end; on failure it holds a resource key for the message. devDate goes
        ''' through CDate only when an Email key carries S/MIME data, and strUseBoxID goes through
        ''' CBool only for Box keys.
        ''' </summary>
        Public Shared Function Validator(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean
            Dim blnResult As Boolean

            ' Cleared first because the parameter is ByRef and a caller may pass the same variable
            ' for many keys; every later step decides what to do by testing this string for
            ' emptiness.
            strErrorResource = ""

            If strErrorResource = "" Then
                ' ErrorItem_ABBR and ErrorStatus are shared fields on Define.Validater and stay
                ' set after this method returns; the colour, None and S/MIME checks overwrite the
                ' same two fields with their own item and status when they fail.
                Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.AbbrNo
                Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.Necessary
                ' Execute receives the key and IsPrefixSuffix. On failure only entry 0 of
                ' ErrorLists becomes a resource key, so a key with several problems reports one
                ' problem per validation.
                If Not Define.Validater.Execute(objProgramKey, IsPrefixSuffix) Then
                    Dim objError As Define.ErrorListItem
                    ' Reads index 0 and casts it to ErrorListItem, relying on a failed Execute
                    ' having put at least one entry in ErrorLists.
                    objError = CType(Define.Validater.ErrorLists(0), Define.ErrorListItem)

                    ' ToResource turns the item's status and format-pattern value into the
                    ' resource key that the caller displays.
                    strErrorResource = CValidateError.ToResource _
                    (objError.ErrorStatus, objError.ErrorFormatPatternValue)
                End If

                ' Returns at once, so no later check can replace this message. If ToResource
                ' yields an empty string, the method carries on as though the pass had succeeded.
                If strErrorResource <> "" Then
                    Return False
                End If
            End If

            ' The colour-model check here and the None-mode check in the Select both run only when
            ' this flag is True.
            If blnDoSendTypeNoneCheck Then
                Dim objTargetModel As TargetModelType
                objTargetModel = objProgramKey.WhatIsMyTargetModel

                ' A key whose target model is COLOR must have scan settings enabled. Otherwise it
                ' fails with Error_ModelTypeColor and returns straight away, before any send-mode
                ' check.
                If objTargetModel = TargetModelType.COLOR Then
                    If Not objProgramKey.IsEnableScanSetting Then
                        Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_ModelTypeColor"
                        Return False
                    End If
                End If
            End If

            ' Only Box and None have checks in this Select; every other send mode passes through
            ' unchanged. A failure here does not return at once: the Email step is skipped because
            ' strErrorResource is no longer empty, and the final test gives False.
            Select Case objProgramKey.WhatIsMySendMode
                Case SendModeType.Box
                    ' Skipped when strUseBoxID is empty. Otherwise the text goes through CBool, so
                    ' it must read as a Boolean or a number, such as "True", "False" or "1"; other
                    ' text raises InvalidCastException. The address info and strErrorResource are
                    ' handed to CheckNeccesaryBox, and whatever the variable holds afterwards
                    ' decides the result.
                    If strUseBoxID <> "" Then _
                    CValidateError.CheckNeccesaryBox _
                    (objProgramKey.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))

                Case SendModeType.None
                    ' None mode fails only when all three hold: the flag is on, communication
                    ' settings are off and scan settings are off. For example, flag True,
                    ' communication off and scan on gives no error; with scan also off, the key
                    ' gets Error_NoneSendMode.
                    If blnDoSendTypeNoneCheck AndAlso Not objProgramKey.IsEnableCommunicationSetting And Not objProgramKey.IsEnableScanSetting Then
                        Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_NoneSendMode"
                    End If

            End Select

            ' The certificate check runs only when nothing has failed so far and the key sends by
            ' Email.
            If strErrorResource = "" Then
                If objProgramKey.WhatIsMySendMode = SendModeType.Email Then
                    With objProgramKey.SendConfiguration.AddressInfo
                        ' The certificate is loaded only when SmimeData is exactly "Exist". Any
                        ' other value, including an empty string, skips the expiry check.
                        If .SmimeData = "Exist" Then
                            Dim X509Cert As System.Security.Cryptography.X509Certificates.X509Certificate
                            ' The X509Certificate is built from CertData before the Try.
                            ' Certificate data that cannot be read raises an exception to the
                            ' caller instead of producing a validation message.
                            X509Cert = New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' Both sides go through CDate, so GetExpirationDateString, which
                                ' is a local-time string in the current culture's format, and
                                ' devDate must both parse in the current culture. The key fails
                                ' only when the expiry is strictly earlier than devDate; an expiry
                                ' equal to devDate passes.
                                If CDate(X509Cert.GetExpirationDateString) < CDate(devDate) Then
                                    Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                    Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                ' The Finally clears the local reference whether or not the
                                ' comparison throws, and a CDate exception still leaves the
                                ' method.
                                X509Cert = Nothing
                            End Try
                        End If
                    End With
                End If

            End If
            ' The result is decided by strErrorResource alone: an empty string after every check
            ' has run means the key is valid.
            If strErrorResource = "" Then
                blnResult = True
            Else
                blnResult = False
            End If

            Return blnResult
        End Function

        ''' <summary>
        ''' Validates imported keys in place. Only keys with IsEntry are checked, and the
        ''' colour-model and "None" checks are disabled for import. A failing key is flagged
        ''' OnError; a passing key keeps its current flag.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
            ' One variable serves every key. Validator clears it at the start of each call, so a
            ' message from one key never carries over to the next, and its text is not read here.
            Dim strErrorResource As String = ""

            For Each objProgramKey As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .IsEntry Then
                        If Not Validator(objProgramKey, strErrorResource, sUseBoxID, False, devDate, IsPrefixSuffix) Then
                            .EditFlag = EEditFlag.OnError
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' A key counts as an entry only with one of the three entry flags. Every other flag counts
        ''' as empty, including Deleted and the error flags. For example, 100 keys with
        ''' 70 entries give intEmptyCount = 30.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, ByRef intEntryCount As Integer, _
            ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

            ' All three outputs are set to zero first, so ByRef variables reused by the caller
            ' never accumulate counts across calls.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objItem As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                Select Case objItem.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                        intEntryCount += 1
                    Case Else
                End Select
            Next

            intEmptyCount = objProgramKeyCollection.Count - intEntryCount
        End Sub

        ''' <summary>
        ''' Appends send-mode names to strSendModeList in a fixed order and ends with an
        ''' empty-string entry. Starting from Nothing, the array ends with 12 entries when Box is
        ''' supported and 11 otherwise. Any entries already in the array are kept, and the names
        ''' follow them. Because Box is inserted after Ifax, every later name's index shifts by one
        ''' with box support, so callers should find names by value rather than by position.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As GUI.CParameterInfo, _
            ByVal strSendGroup As String, ByVal objDeviceInfo As DataObjectV71.CDevice)
            With objParameterInfo
                AddSendModeList(strSendModeList, "Email")
                AddSendModeList(strSendModeList, "Fax")
                AddSendModeList(strSendModeList, "Ftp")
                AddSendModeList(strSendModeList, "WebDav")
                AddSendModeList(strSendModeList, "Smb")
                AddSendModeList(strSendModeList, "IPAddressFax")
                AddSendModeList(strSendModeList, "Ifax")

                ' Box goes between Ifax and Abbr, and only when objParameterInfo.IsSupportBox
                ' returns True for this device.
                If .IsSupportBox(objDeviceInfo) Then AddSendModeList(strSendModeList, "Box")

                AddSendModeList(strSendModeList, "Abbr")
                AddSendModeList(strSendModeList, "GroupAbbr")
                AddSendModeList(strSendModeList, "None")
                ' The trailing empty string is a real element, so the last index of the array
                ' always holds "".
                AddSendModeList(strSendModeList, "")
            End With
        End Sub
        ''' <summary>
        ''' Grows the array by one slot per call with ReDim Preserve and writes the name into the
        ''' new last slot. For example, an array with UBound 2 (three names) gives intLenght 3; the
        ''' array is resized to UBound 3 and the name goes at index 3. A zero-length array also
        ''' works: UBound is -1, intLenght is 0 and the name lands at index 0.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            Dim intLenght As Integer

            ' Nothing needs its own branch because UBound raises an exception on an array that was
            ' never allocated.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                intLenght = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intLenght)
                strSendModeList(intLenght) = strSendMode
            End If

        End Sub

        ''' <summary>
        ''' The answer comes entirely from the collection's own IsEdited property; this wrapper adds
        ''' no logic.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection) As Boolean

            Return objProgramKeyCollection.IsEdited

        End Function

        ''' <summary>
        ''' The answer comes entirely from the collection's own IsError property.
        ''' </summary>
        Public Shared Function IsError(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection) As Boolean

            Return objProgramKeyCollection.IsError

        End Function

        ''' <summary>
        ''' Resets every Abbr-mode key whose AbbrNo equals strAbbrNo as an integer, so "007" on a
        ''' key matches "7". A non-numeric strAbbrNo leaves the collection untouched. GroupAbbr keys
        ''' whose group contains the number are not changed here. Each Abbr-mode key's AbbrNo must
        ''' convert with CInt. One that does not raises an exception mid-loop, and keys already
        ''' matched stay reset.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, ByVal strAbbrNo As String)
            If IsNumeric(strAbbrNo) Then
                For Each objItem As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                    If objItem.WhatIsMySendMode = SendModeType.Abbr Then
                        If CInt(objItem.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                            Dim intEditFlag As EEditFlag

                            ' The flag is read before SetDefault so the new flag is decided from
                            ' the key's state before the reset. A key holding an unsent change
                            ' becomes Deleted; any other key becomes NotRegistered.
                            intEditFlag = objItem.EditFlag
                            objItem.SetDefault(False)

                            If intEditFlag = EEditFlag.Modified Then
                                objItem.EditFlag = EEditFlag.Deleted
                            Else
                                ' Unlike DeleteProgramKey, this branch also sends OnError and
                                ' RegisterError keys to NotRegistered rather than Deleted.
                                objItem.EditFlag = EEditFlag.NotRegistered
                            End If
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Reports whether removing strAbbrNo would affect any key. It returns True when an
        ''' Abbr-mode key holds the number directly, or when a GroupAbbr-mode key's group contains
        ''' it in AbbrNoList. That group is found in objGroupAbbrCollection by the key's
        ''' GroupAbbrNo. Numbers are compared as integers, and a non-numeric strAbbrNo gives False
        ''' without a scan.
        ''' </summary>
        Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, _
            ByVal strAbbrNo As String, ByVal objGroupAbbrCollection As DataObjectV71.Device.Address.CGroupAbbrCollection) As Boolean

            Dim blnResult As Boolean = False
            Dim objGroupAbbr As DataObjectV71.Device.Address.CGroupAbbr

            ' Any exception during the scan is swallowed, such as a key number that fails CInt or
            ' a failed group lookup. The result is then False, because blnResult is set to True
            ' only immediately before leaving the loop.
            Try
                If IsNumeric(strAbbrNo) Then

                    For Each objItem As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                        Select Case objItem.WhatIsMySendMode
                            Case SendModeType.Abbr
                                If CInt(objItem.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                    blnResult = True
                                    ' Exit For ends the scan at the first direct match, and the
                                    ' Return that follows yields True.
                                    Exit For
                                End If

                            Case SendModeType.GroupAbbr
                                objGroupAbbr = Nothing

                                ' The group is looked up by the key's own GroupAbbrNo; when the
                                ' lookup yields Nothing, that key is skipped. For example, a key
                                ' pointing to group 3 whose AbbrNoList holds 5 and 7 makes a query
                                ' for "7" return True.
                                objGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(objItem.SendConfiguration.AddressInfo.GroupAbbrNo))
                                If Not objGroupAbbr Is Nothing Then
                                    ' The member list is walked from its last index down to 0. The
                                    ' direction does not change the result, since the first match
                                    ' ends the whole search.
                                    For intLoop As Integer = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                        If CInt(objGroupAbbr.AbbrNoList(intLoop)) = CInt(strAbbrNo) Then
                                            blnResult = True
                                            ' Exit Try leaves both loops and the Try block at
                                            ' once, skipping the rest of the collection; execution
                                            ' resumes at the Return.
                                            Exit Try
                                        End If
                                    Next
                                End If

                        End Select
                    Next
                End If
            Catch ex As Exception
            End Try

            Return blnResult
        End Function
        ''' <summary>
        ''' Same pattern as RemoveAbbrData, but for GroupAbbr-mode keys matched on GroupAbbrNo as
        ''' integers, so "03" matches "3". Abbr-mode keys are never touched, even when their number
        ''' belongs to the group. A non-numeric strGroupAbbrNo does nothing. A GroupAbbr key whose
        ''' number fails CInt raises an exception out of the method, and earlier matches stay reset.
        ''' </summary>
        Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, ByVal strGroupAbbrNo As String)
            If IsNumeric(strGroupAbbrNo) Then
                For Each objItem As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                    If objItem.WhatIsMySendMode = SendModeType.GroupAbbr Then
                        If CInt(objItem.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                            Dim intEditFlag As EEditFlag

                            ' The flag is captured before SetDefault, so a key with pending
                            ' changes becomes Deleted rather than NotRegistered.
                            intEditFlag = objItem.EditFlag
                            objItem.SetDefault(False)

                            ' As in RemoveAbbrData, only Modified maps to Deleted; OnError and
                            ' RegisterError keys end NotRegistered here, unlike in
                            ' DeleteProgramKey.
                            If intEditFlag = EEditFlag.Modified Then
                                objItem.EditFlag = EEditFlag.Deleted
                            Else
                                objItem.EditFlag = EEditFlag.NotRegistered
                            End If
                        End If
                    End If
                Next
            End If

        End Sub
        ''' <summary>
        ''' Only direct references count: the result is True when some GroupAbbr-mode key carries
        ''' the number. A non-numeric argument returns False at once. A conversion exception during
        ''' the scan is swallowed and also returns False, because True is set only just before Exit
        ''' For.
        ''' </summary>
        Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, _
            ByVal strGroupAbbrNo As String) As Boolean

            Dim blnResult As Boolean = False

            Try
                If IsNumeric(strGroupAbbrNo) Then

                    For Each objItem As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                        Select Case objItem.WhatIsMySendMode
                            Case SendModeType.GroupAbbr
                                If CInt(objItem.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                    blnResult = True
                                    Exit For
                                End If

                        End Select
                    Next
                End If
            Catch ex As Exception
            End Try

            Return blnResult
        End Function

        ''' <summary>
        ''' Inside this class the bare name SendGroupType means this nested enum, not the imported
        ''' CEnumDefine.SendGroupType. That is why the list builders always write
        ''' CEnumDefine.SendGroupType in full when they test a key's send group.
        ''' </summary>
        Public Enum SendGroupType
            All
            Scan
            [Fax]
        End Enum

        ''' <summary>
        ''' Chooses resolution choices by the key's send group: four dpi codes for Scan, four
        ''' fax-quality codes for Fax, and an empty list for any other group. Each CComboBoxListItem
        ''' pairs a fixed code string with a label fetched by resource key, a pattern every list
        ''' builder in this class follows.
        ''' </summary>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            Select Case objProgramKey.WhatIsMySendGroup
                Case CEnumDefine.SendGroupType.Scan
                    With objComboList
                        .Add(New CComboBoxListItem("Dpi200x200", Library.CResource.GetResource("ScanType_Dpi_200_200", "", "")))
                        .Add(New CComboBoxListItem("Dpi300x300", Library.CResource.GetResource("ScanType_Dpi_300_300", "", "")))
                        .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400", "", "")))
                        .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600", "", "")))
                    End With
                Case CEnumDefine.SendGroupType.Fax
                    With objComboList
                        .Add(New CComboBoxListItem("Normal", Library.CResource.GetResource("FaxType_Normal", "", "")))
                        .Add(New CComboBoxListItem("Fine", Library.CResource.GetResource("FaxType_Fine", "", "")))
                        .Add(New CComboBoxListItem("SuperFine", Library.CResource.GetResource("FaxType_SuperFine", "", "")))
                        .Add(New CComboBoxListItem("UltraSuperFine", Library.CResource.GetResource("FaxType_UltraSuperFine", "", "")))
                    End With
            End Select

            Return objComboList
        End Function
        ''' <summary>
        ''' File formats depend on the send group. Scan gets Pdf, CompactPdf, Jpeg and Tiff. Fax
        ''' narrows by send mode: IFax gets only Tiff. SipFax and IPAddressFax get Tiff for a
        ''' Monochrome target and Pdf for a COLOR target, and nothing for any other target model.
        ''' Every other fax mode gets Pdf and Tiff. Any other send group returns an empty list.
        ''' </summary>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            Select Case objProgramKey.WhatIsMySendGroup
                Case CEnumDefine.SendGroupType.Scan
                    With objComboList
                        .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                        .Add(New CComboBoxListItem("CompactPdf", Library.CResource.GetResource("ScanType_CompactPdf", "", "")))
                        .Add(New CComboBoxListItem("Jpeg", Library.CResource.GetResource("ScanType_Jpeg", "", "")))
                        .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                    End With
                Case CEnumDefine.SendGroupType.Fax
                    With objComboList
                        Select Case objProgramKey.WhatIsMySendMode
                            Case SendModeType.IFax
                                .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                            Case SendModeType.SipFax, SendModeType.IPAddressFax
                                Select Case objProgramKey.WhatIsMyTargetModel
                                    Case TargetModelType.Monochrome
                                        .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                                    Case TargetModelType.COLOR
                                        .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                                End Select
                            Case Else
                                .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                                .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                        End Select
                    End With
            End Select

            Return objComboList
        End Function

        ''' <summary>
        ''' Scan keys get nine image types: the four shared with every group, followed by five more.
        ''' Keys in any other group get only Text, TextPhoto, Photo and LowContrastOriginal.
        ''' </summary>
        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Text", Library.CResource.GetResource("OriginalImage_Text", "", "")))
                    .Add(New CComboBoxListItem("TextPhoto", Library.CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                    .Add(New CComboBoxListItem("Photo", Library.CResource.GetResource("OriginalImage_Photo", "", "")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", Library.CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                    .Add(New CComboBoxListItem("TextPrintedPhoto", Library.CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))
                    .Add(New CComboBoxListItem("PrintedPhoto", Library.CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))
                    .Add(New CComboBoxListItem("Map", Library.CResource.GetResource("OriginalImage_Map", "", "")))
                    .Add(New CComboBoxListItem("GenerationCopy", Library.CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
                    .Add(New CComboBoxListItem("FieryScan", Library.CResource.GetResource("OriginalImage_FieryScan", "", "")))
                Else
                    .Add(New CComboBoxListItem("Text", Library.CResource.GetResource("OriginalImage_Text", "", "")))
                    .Add(New CComboBoxListItem("TextPhoto", Library.CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                    .Add(New CComboBoxListItem("Photo", Library.CResource.GetResource("OriginalImage_Photo", "", "")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", Library.CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                End If
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' FullColor and Grayscale are offered to every key; Black is appended only for Scan keys.
        ''' </summary>
        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("FullColor", Library.CResource.GetResource("Color_FullColor", "", "")))
                .Add(New CComboBoxListItem("Grayscale", Library.CResource.GetResource("Color_Grayscale", "", "")))
                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("Color_Black", "", "")))
                End If
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Nine density codes from 9 down to -9, in list order. The steps are uneven: 9 to 6 is a
        ''' step of 3, then steps of 2 down to -6, then a step of 3 to -9. The labels run D4 to D1,
        ''' then N, then L1 to L4.
        ''' </summary>
        Public Shared Function GetDensityItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("9", Library.CResource.GetResource("Density_D4", "", "")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("Density_D3", "", "")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("Density_D2", "", "")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("Density_D1", "", "")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("Density_N", "", "")))
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("Density_L1", "", "")))
                .Add(New CComboBoxListItem("-4", Library.CResource.GetResource("Density_L2", "", "")))
                .Add(New CComboBoxListItem("-6", Library.CResource.GetResource("Density_L3", "", "")))
                .Add(New CComboBoxListItem("-9", Library.CResource.GetResource("Density_L4", "", "")))
            End With

            Return objComboList
        End Function
        ''' <summary>
        ''' Nine codes from -2 up to 6 in steps of 1. Two D labels sit below N and six L labels
        ''' above it, so the range is lopsided toward the L side.
        ''' </summary>
        Public Shared Function GetBackDensityItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("BackDensity_D2", "", "")))
                .Add(New CComboBoxListItem("-1", Library.CResource.GetResource("BackDensity_D1", "", "")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("BackDensity_N", "", "")))
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("BackDensity_L1", "", "")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("BackDensity_L2", "", "")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("BackDensity_L3", "", "")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("BackDensity_L4", "", "")))
                .Add(New CComboBoxListItem("5", Library.CResource.GetResource("BackDensity_L5", "", "")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("BackDensity_L6", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Nine codes from -4 to 4 in steps of 1, labelled with BackDensity_ resource keys. D2, D1,
        ''' N and L1 to L4 are the same keys that GetBackDensityItemList uses, so editing those
        ''' labels changes both lists.
        ''' </summary>
        Public Shared Function GetColorGroundRemovalItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("-4", Library.CResource.GetResource("BackDensity_D4", "", "")))
                .Add(New CComboBoxListItem("-3", Library.CResource.GetResource("BackDensity_D3", "", "")))
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("BackDensity_D2", "", "")))
                .Add(New CComboBoxListItem("-1", Library.CResource.GetResource("BackDensity_D1", "", "")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("BackDensity_N", "", "")))
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("BackDensity_L1", "", "")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("BackDensity_L2", "", "")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("BackDensity_L3", "", "")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("BackDensity_L4", "", "")))
            End With

            Return objComboList
        End Function
        ''' <summary>
        ''' Nineteen codes from -9 to 9 in steps of 1, with Brightness_0 in the middle; negatives
        ''' use the M keys and positives the P keys with the same digit.
        ''' </summary>
        Public Shared Function GetBrightnessItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("-9", Library.CResource.GetResource("Brightness_M9", "", "")))
                .Add(New CComboBoxListItem("-8", Library.CResource.GetResource("Brightness_M8", "", "")))
                .Add(New CComboBoxListItem("-7", Library.CResource.GetResource("Brightness_M7", "", "")))
                .Add(New CComboBoxListItem("-6", Library.CResource.GetResource("Brightness_M6", "", "")))
                .Add(New CComboBoxListItem("-5", Library.CResource.GetResource("Brightness_M5", "", "")))
                .Add(New CComboBoxListItem("-4", Library.CResource.GetResource("Brightness_M4", "", "")))
                .Add(New CComboBoxListItem("-3", Library.CResource.GetResource("Brightness_M3", "", "")))
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("Brightness_M2", "", "")))
                .Add(New CComboBoxListItem("-1", Library.CResource.GetResource("Brightness_M1", "", "")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("Brightness_0", "", "")))
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("Brightness_P1", "", "")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("Brightness_P2", "", "")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("Brightness_P3", "", "")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("Brightness_P4", "", "")))
                .Add(New CComboBoxListItem("5", Library.CResource.GetResource("Brightness_P5", "", "")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("Brightness_P6", "", "")))
                .Add(New CComboBoxListItem("7", Library.CResource.GetResource("Brightness_P7", "", "")))
                .Add(New CComboBoxListItem("8", Library.CResource.GetResource("Brightness_P8", "", "")))
                .Add(New CComboBoxListItem("9", Library.CResource.GetResource("Brightness_P9", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Seven codes from -9 to 9 in steps of 3. The label number is the code divided by 3, so
        ''' code 6 gets Sharpness_P2 and code -9 gets Sharpness_M3.
        ''' </summary>
        Public Shared Function GetSharpnessItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("-9", Library.CResource.GetResource("Sharpness_M3", "", "")))
                .Add(New CComboBoxListItem("-6", Library.CResource.GetResource("Sharpness_M2", "", "")))
                .Add(New CComboBoxListItem("-3", Library.CResource.GetResource("Sharpness_M1", "", "")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("Sharpness_0", "", "")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("Sharpness_P1", "", "")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("Sharpness_P2", "", "")))
                .Add(New CComboBoxListItem("9", Library.CResource.GetResource("Sharpness_P3", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Only Level1 and Level3 are offered; the list has no Level2 item.
        ''' </summary>
        Public Shared Function GetEncipherLevelItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Level1", Library.CResource.GetResource("EncipherLevel_Level1", "", "")))
                .Add(New CComboBoxListItem("Level3", Library.CResource.GetResource("EncipherLevel_Level3", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Type1, Type2, Type3 and Type5 are offered; Type4 does not appear in the list.
        ''' </summary>
        Public Shared Function GetPermitChangeLevelItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Type1", Library.CResource.GetResource("PermitChangeLevel_Type1", "", "")))
                .Add(New CComboBoxListItem("Type2", Library.CResource.GetResource("PermitChangeLevel_Type2", "", "")))
                .Add(New CComboBoxListItem("Type3", Library.CResource.GetResource("PermitChangeLevel_Type3", "", "")))
                .Add(New CComboBoxListItem("Type5", Library.CResource.GetResource("PermitChangeLevel_Type5", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' The order is Date1, Date4, Date2, Date5, Date3, not numeric. An item's position does not
        ''' match the number in its code, so a selection has to be matched by code.
        ''' </summary>
        Public Shared Function GetDateStampComDateTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Date1", Library.CResource.GetResource("DateStampComDateType1", "", "")))
                .Add(New CComboBoxListItem("Date4", Library.CResource.GetResource("DateStampComDateType4", "", "")))
                .Add(New CComboBoxListItem("Date2", Library.CResource.GetResource("DateStampComDateType2", "", "")))
                .Add(New CComboBoxListItem("Date5", Library.CResource.GetResource("DateStampComDateType5", "", "")))
                .Add(New CComboBoxListItem("Date3", Library.CResource.GetResource("DateStampComDateType3", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Off comes first, then Time1 and Time2.
        ''' </summary>
        Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("DateStampComTimeTypeOff", "", "")))
                .Add(New CComboBoxListItem("Time1", Library.CResource.GetResource("DateStampComTimeType1", "", "")))
                .Add(New CComboBoxListItem("Time2", Library.CResource.GetResource("DateStampComTimeType2", "", "")))
            End With

            Return objComboList
        End Function


        ''' <summary>
        ''' The codes are CStr(False) and CStr(True), that is "False" and "True", with False listed
        ''' first.
        ''' </summary>
        Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("DateStampOnly1stPage_False", "", "")))
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("DateStampOnly1stPage_True", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Seven colours in a fixed order. The page-stamp and stamp colour lists use the same codes
        ''' in the same order and differ only in their resource key prefix.
        ''' </summary>
        Public Shared Function GetDateStampComColorTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("DateStampComColorBlack", "", "")))
                .Add(New CComboBoxListItem("Red", Library.CResource.GetResource("DateStampComColorRed", "", "")))
                .Add(New CComboBoxListItem("Blue", Library.CResource.GetResource("DateStampComColorBlue", "", "")))
                .Add(New CComboBoxListItem("Green", Library.CResource.GetResource("DateStampComColorGreen", "", "")))
                .Add(New CComboBoxListItem("Yellow", Library.CResource.GetResource("DateStampComColorYellow", "", "")))
                .Add(New CComboBoxListItem("Cyan", Library.CResource.GetResource("DateStampComColorCyan", "", "")))
                .Add(New CComboBoxListItem("Magenta", Library.CResource.GetResource("DateStampComColorMagenta", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Four sizes from Point8 to Point14 in steps of 2; GetPageStampCharacterSizeItemList
        ''' returns the same codes with PageStamp labels.
        ''' </summary>
        Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Point8", Library.CResource.GetResource("DateStampComCharacterSizePoint8", "", "")))
                .Add(New CComboBoxListItem("Point10", Library.CResource.GetResource("DateStampComCharacterSizePoint10", "", "")))
                .Add(New CComboBoxListItem("Point12", Library.CResource.GetResource("DateStampComCharacterSizePoint12", "", "")))
                .Add(New CComboBoxListItem("Point14", Library.CResource.GetResource("DateStampComCharacterSizePoint14", "", "")))
            End With

            Return objComboList
        End Function
        ''' <summary>
        ''' Only the exact string "Japan" selects the _Japan labels, because String.Equals compares
        ''' ordinally and case-sensitively. Any other text gets the _Abroad labels, and a Nothing
        ''' MarketArea raises NullReferenceException. The codes Serif and SunSerif are the same
        ''' either way. The labels come from PageStamp resource keys, which this list shares with
        ''' GetPageStampCharacterTypeItemList.
        ''' </summary>
        Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                If MarketArea.Equals("Japan") Then
                    .Add(New CComboBoxListItem("Serif", Library.CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
                Else
                    .Add(New CComboBoxListItem("Serif", Library.CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
                End If

            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Nine positions in row order: the top row first, left to right within each row. The
        ''' page-stamp and stamp position lists repeat the same nine codes in the same order.
        ''' </summary>
        Public Shared Function GetDateStampPositionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("LeftTop", Library.CResource.GetResource("DateStampComPositionLeftTop", "", "")))
                .Add(New CComboBoxListItem("CenterTop", Library.CResource.GetResource("DateStampComPositionCenterTop", "", "")))
                .Add(New CComboBoxListItem("RightTop", Library.CResource.GetResource("DateStampComPositionRightTop", "", "")))
                .Add(New CComboBoxListItem("LeftCenter", Library.CResource.GetResource("DateStampComPositionLeftCenter", "", "")))
                .Add(New CComboBoxListItem("CenterCenter", Library.CResource.GetResource("DateStampComPositionCenterCenter", "", "")))
                .Add(New CComboBoxListItem("RightCenter", Library.CResource.GetResource("DateStampComPositionRightCenter", "", "")))
                .Add(New CComboBoxListItem("LeftBottom", Library.CResource.GetResource("DateStampComPositionLeftBottom", "", "")))
                .Add(New CComboBoxListItem("CenterBottom", Library.CResource.GetResource("DateStampComPositionCenterBottom", "", "")))
                .Add(New CComboBoxListItem("RightBottom", Library.CResource.GetResource("DateStampComPositionRightBottom", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' The first code is CStr(False), "False", labelled with the None key; it sits next to the
        ''' plain codes Left and Right. The stored value is therefore either "False" or a direction
        ''' name.
        ''' </summary>
        Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("DateStampComHorizontalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Left", Library.CResource.GetResource("DateStampComHorizontalDirectionLeft", "", "")))
                .Add(New CComboBoxListItem("Right", Library.CResource.GetResource("DateStampComHorizontalDirectionRight", "", "")))
            End With

            Return objComboList
        End Function


        ''' <summary>
        ''' Same layout as the horizontal list: "False" for no direction, then Top and Bottom.
        ''' </summary>
        Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("DateStampComVerticalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Top", Library.CResource.GetResource("DateStampComVerticalDirectionTop", "", "")))
                .Add(New CComboBoxListItem("Bottom", Library.CResource.GetResource("DateStampComHorizontalDirectionBottom", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' "False" selects the start-page option and "True" the start-chapter option, both produced
        ''' by CStr of a Boolean.
        ''' </summary>
        Public Shared Function GetPageStampStartPrintItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("PageStampStartPage", "", "")))
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("PageStampStartChapter", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' As with the date-stamp date types, the order is Page1, Page4, Page2, Page5, Page3 rather
        ''' than numeric.
        ''' </summary>
        Public Shared Function GetPageStampTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Page1", Library.CResource.GetResource("PageStampComDatePage1", "", "")))
                .Add(New CComboBoxListItem("Page4", Library.CResource.GetResource("PageStampComDatePage4", "", "")))
                .Add(New CComboBoxListItem("Page2", Library.CResource.GetResource("PageStampComDatePage2", "", "")))
                .Add(New CComboBoxListItem("Page5", Library.CResource.GetResource("PageStampComDatePage5", "", "")))
                .Add(New CComboBoxListItem("Page3", Library.CResource.GetResource("PageStampComDatePage3", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Three cover choices: On, FrontOff and None, in that order.
        ''' </summary>
        Public Shared Function GetPageStampCoverItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("On", Library.CResource.GetResource("PageStampComStampCoverOn", "", "")))
                .Add(New CComboBoxListItem("FrontOff", Library.CResource.GetResource("PageStampComStampCoverFrontOff", "", "")))
                .Add(New CComboBoxListItem("None", Library.CResource.GetResource("PageStampComStampCoverNone", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Three copy-insert choices: On, Off and Skip.
        ''' </summary>
        Public Shared Function GetPageStampCopyInsertItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("On", Library.CResource.GetResource("PageStampComStampCopyInsertOn", "", "")))
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("PageStampComStampCopyInsertOff", "", "")))
                .Add(New CComboBoxListItem("Skip", Library.CResource.GetResource("PageStampComStampCopyInsertSkip", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same seven colour codes and order as the date-stamp and stamp lists, labelled from
        ''' PageStampCom keys.
        ''' </summary>
        Public Shared Function GetPageStampComColorTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("PageStampComColorBlack", "", "")))
                .Add(New CComboBoxListItem("Red", Library.CResource.GetResource("PageStampComColorRed", "", "")))
                .Add(New CComboBoxListItem("Blue", Library.CResource.GetResource("PageStampComColorBlue", "", "")))
                .Add(New CComboBoxListItem("Green", Library.CResource.GetResource("PageStampComColorGreen", "", "")))
                .Add(New CComboBoxListItem("Yellow", Library.CResource.GetResource("PageStampComColorYellow", "", "")))
                .Add(New CComboBoxListItem("Cyan", Library.CResource.GetResource("PageStampComColorCyan", "", "")))
                .Add(New CComboBoxListItem("Magenta", Library.CResource.GetResource("PageStampComColorMagenta", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same four point sizes as the date-stamp list, labelled from PageStampCom keys.
        ''' </summary>
        Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Point8", Library.CResource.GetResource("PageStampComCharacterSizePoint8", "", "")))
                .Add(New CComboBoxListItem("Point10", Library.CResource.GetResource("PageStampComCharacterSizePoint10", "", "")))
                .Add(New CComboBoxListItem("Point12", Library.CResource.GetResource("PageStampComCharacterSizePoint12", "", "")))
                .Add(New CComboBoxListItem("Point14", Library.CResource.GetResource("PageStampComCharacterSizePoint14", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same split as GetDateStampCharacterTypeItemList: the exact string "Japan" picks the
        ''' _Japan labels and anything else the _Abroad ones, with identical codes. A Nothing
        ''' MarketArea raises NullReferenceException.
        ''' </summary>
        Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                If MarketArea.Equals("Japan") Then
                    .Add(New CComboBoxListItem("Serif", Library.CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))

                Else
                    .Add(New CComboBoxListItem("Serif", Library.CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))

                End If
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same nine positions in row order as the date-stamp list, labelled from PageStampCom
        ''' keys.
        ''' </summary>
        Public Shared Function GetPageStampPositionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("LeftTop", Library.CResource.GetResource("PageStampComPositionLeftTop", "", "")))
                .Add(New CComboBoxListItem("CenterTop", Library.CResource.GetResource("PageStampComPositionCenterTop", "", "")))
                .Add(New CComboBoxListItem("RightTop", Library.CResource.GetResource("PageStampComPositionRightTop", "", "")))
                .Add(New CComboBoxListItem("LeftCenter", Library.CResource.GetResource("PageStampComPositionLeftCenter", "", "")))
                .Add(New CComboBoxListItem("CenterCenter", Library.CResource.GetResource("PageStampComPositionCenterCenter", "", "")))
                .Add(New CComboBoxListItem("RightCenter", Library.CResource.GetResource("PageStampComPositionRightCenter", "", "")))
                .Add(New CComboBoxListItem("LeftBottom", Library.CResource.GetResource("PageStampComPositionLeftBottom", "", "")))
                .Add(New CComboBoxListItem("CenterBottom", Library.CResource.GetResource("PageStampComPositionCenterBottom", "", "")))
                .Add(New CComboBoxListItem("RightBottom", Library.CResource.GetResource("PageStampComPositionRightBottom", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' As in the date-stamp list, "False" stands for no horizontal direction, ahead of Left and
        ''' Right.
        ''' </summary>
        Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("PageStampComHorizontalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Left", Library.CResource.GetResource("PageStampComHorizontalDirectionLeft", "", "")))
                .Add(New CComboBoxListItem("Right", Library.CResource.GetResource("PageStampComHorizontalDirectionRight", "", "")))
            End With

            Return objComboList
        End Function


        ''' <summary>
        ''' "False" for no vertical direction, then Top and Bottom, mirroring the date-stamp list.
        ''' </summary>
        Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("PageStampComVerticalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Top", Library.CResource.GetResource("PageStampComVerticalDirectionTop", "", "")))
                .Add(New CComboBoxListItem("Bottom", Library.CResource.GetResource("PageStampComHorizontalDirectionBottom", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Eight fixed stamp codes, Stamp1 to Stamp8, in order.
        ''' </summary>
        Public Shared Function GetStampTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Stamp1", Library.CResource.GetResource("StampComStampTypeStamp1", "", "")))
                .Add(New CComboBoxListItem("Stamp2", Library.CResource.GetResource("StampComStampTypeStamp2", "", "")))
                .Add(New CComboBoxListItem("Stamp3", Library.CResource.GetResource("StampComStampTypeStamp3", "", "")))
                .Add(New CComboBoxListItem("Stamp4", Library.CResource.GetResource("StampComStampTypeStamp4", "", "")))
                .Add(New CComboBoxListItem("Stamp5", Library.CResource.GetResource("StampComStampTypeStamp5", "", "")))
                .Add(New CComboBoxListItem("Stamp6", Library.CResource.GetResource("StampComStampTypeStamp6", "", "")))
                .Add(New CComboBoxListItem("Stamp7", Library.CResource.GetResource("StampComStampTypeStamp7", "", "")))
                .Add(New CComboBoxListItem("Stamp8", Library.CResource.GetResource("StampComStampTypeStamp8", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same seven colour codes and order as the date and page stamps, labelled from StampCom
        ''' keys.
        ''' </summary>
        Public Shared Function GetStampComColorTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("StampComColorBlack", "", "")))
                .Add(New CComboBoxListItem("Red", Library.CResource.GetResource("StampComColorRed", "", "")))
                .Add(New CComboBoxListItem("Blue", Library.CResource.GetResource("StampComColorBlue", "", "")))
                .Add(New CComboBoxListItem("Green", Library.CResource.GetResource("StampComColorGreen", "", "")))
                .Add(New CComboBoxListItem("Yellow", Library.CResource.GetResource("StampComColorYellow", "", "")))
                .Add(New CComboBoxListItem("Cyan", Library.CResource.GetResource("StampComColorCyan", "", "")))
                .Add(New CComboBoxListItem("Magenta", Library.CResource.GetResource("StampComColorMagenta", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' "False" then "True", as in the date-stamp first-page list.
        ''' </summary>
        Public Shared Function GetStampOnly1stPageItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("StampOnly1stPage_False", "", "")))
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("StampOnly1stPage_True", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' This stamp offers only Large and Small, unlike the point sizes used for date and page
        ''' stamps.
        ''' </summary>
        Public Shared Function GetStampCharacterSizeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Large", Library.CResource.GetResource("StampComCharacterSizeLarge", "", "")))
                .Add(New CComboBoxListItem("Small", Library.CResource.GetResource("StampComCharacterSizeSmall", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same nine positions in row order as the other stamp lists, labelled from StampCom keys.
        ''' </summary>
        Public Shared Function GetStampPositionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("LeftTop", Library.CResource.GetResource("StampComPositionLeftTop", "", "")))
                .Add(New CComboBoxListItem("CenterTop", Library.CResource.GetResource("StampComPositionCenterTop", "", "")))
                .Add(New CComboBoxListItem("RightTop", Library.CResource.GetResource("StampComPositionRightTop", "", "")))
                .Add(New CComboBoxListItem("LeftCenter", Library.CResource.GetResource("StampComPositionLeftCenter", "", "")))
                .Add(New CComboBoxListItem("CenterCenter", Library.CResource.GetResource("StampComPositionCenterCenter", "", "")))
                .Add(New CComboBoxListItem("RightCenter", Library.CResource.GetResource("StampComPositionRightCenter", "", "")))
                .Add(New CComboBoxListItem("LeftBottom", Library.CResource.GetResource("StampComPositionLeftBottom", "", "")))
                .Add(New CComboBoxListItem("CenterBottom", Library.CResource.GetResource("StampComPositionCenterBottom", "", "")))
                .Add(New CComboBoxListItem("RightBottom", Library.CResource.GetResource("StampComPositionRightBottom", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' "False" for no horizontal direction, then Left and Right.
        ''' </summary>
        Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("StampComHorizontalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Left", Library.CResource.GetResource("StampComHorizontalDirectionLeft", "", "")))
                .Add(New CComboBoxListItem("Right", Library.CResource.GetResource("StampComHorizontalDirectionRight", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' "False" for no vertical direction, then Top and Bottom.
        ''' </summary>
        Public Shared Function GetStampVerticalDirectionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("StampComVerticalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Top", Library.CResource.GetResource("StampComVerticalDirectionTop", "", "")))
                .Add(New CComboBoxListItem("Bottom", Library.CResource.GetResource("StampComHorizontalDirectionBottom", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' FixedStamp is always first. UserStamp is added only when IsEntriedUserStamp is True, a
        ''' flag of the kind ChkEntryUserStamp returns for the registered stamp list.
        ''' </summary>
        Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("FixedStamp", Library.CResource.GetResource("StampTypeSelectFixedStamp", "", "")))
                If IsEntriedUserStamp Then
                    .Add(New CComboBoxListItem("UserStamp", Library.CResource.GetResource("StampTypeSelectUserStamp", "", "")))
                End If
            End With

            Return objComboList
        End Function


        ''' <summary>
        ''' Lists only registered stamps whose Entry text equals "true" ignoring case, compared
        ''' against CStr(True).ToLower. Each item's code is the DownloadFileID, and its label joins
        ''' ID and name with " | ", so ID "2" and name "Logo" show as "2 | Logo". An Entry of
        ''' Nothing raises NullReferenceException. An Entry such as "1" passes CBool in
        ''' ChkEntryUserStamp but does not match this test.
        ''' </summary>
        Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV71.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList
            Dim objComboList As New ArrayList
            Dim FileName As String

            With objComboList
                Dim i As Integer
                For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                    If objFileListStamp.RegistFileStampList.Item(i).Entry.ToLower = CStr(True).ToLower Then
                        FileName = objFileListStamp.RegistFileStampList.Item(i).DownloadFileID + " | " + objFileListStamp.RegistFileStampList.Item(i).Name
                        .Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList.Item(i).DownloadFileID, FileName))
                    End If
                Next
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' MixedSameWidth is always offered, and ZFold is added unless the device reports
        ''' IsA4Device. LongOrigin is added for every send mode except Fax on the two CCD model
        ''' types tested; a Fax key on any other model still gets it. For example, a Fax key on a
        ''' non-A4 CCD device gets MixedSameWidth and ZFold only.
        ''' </summary>
        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
            ByVal myDeviceInfo As DataObjectV71.CDevice) As ArrayList
            Dim objComboList As New ArrayList
            Dim MyDeviceModelType As DataObjectV71.CDevice.DeviceModelType

            MyDeviceModelType = myDeviceInfo.GetMyModelType()
            With objComboList
                .Add(New CComboBoxListItem("MixedSameWidth", Library.CResource.GetResource("SpacialOrigin_MixedSameWidth", "", "")))
                If Not myDeviceInfo.IsA4Device Then
                    .Add(New CComboBoxListItem("ZFold", Library.CResource.GetResource("SpacialOrigin_Zfold", "", "")))
                End If

                If objProgramKey.WhatIsMySendMode() = SendModeType.Fax Then
                    If MyDeviceModelType <> DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD AndAlso _
                        MyDeviceModelType <> DataObjectV71.CDevice.DeviceModelType.bizhub_3601_CCD Then
                        .Add(New CComboBoxListItem("LongOrigin", Library.CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))
                    End If
                Else
                    .Add(New CComboBoxListItem("LongOrigin", Library.CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))
                End If

            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Resolutions for the key's stored ScanConfiguration.FileFormat. 200 and 300 dpi are
        ''' always offered; 400 and 600 dpi depend on the format. CompactPdf needs a non-CCD model
        ''' and the IsFileTypeNoLicence flag, OfficeOpenXml needs only the flag, and any other
        ''' format gets them unconditionally. Formats are compared with String.Equals, so they must
        ''' match exactly, and a Nothing format raises NullReferenceException.
        ''' </summary>
        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
            ByVal myDeviceInfo As DataObjectV71.CDevice) As ArrayList
            Dim objComboList As New ArrayList
            Dim myFileFormat As String = objProgramKey.ScanConfiguration.FileFormat
            Dim MyDeviceModelType As DataObjectV71.CDevice.DeviceModelType

            MyDeviceModelType = myDeviceInfo.GetMyModelType()
            With objComboList
                .Add(New CComboBoxListItem("Dpi200x200", Library.CResource.GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi300x300", Library.CResource.GetResource("ScanType_Dpi_300_300_Mosel", "", "")))
                If myFileFormat.Equals("CompactPdf") Then
                    'CCD DeviceCheck
                    Dim bIsCcdDevice As Boolean = (MyDeviceModelType = DataObjectV71.CDevice.DeviceModelType.bizhub_3601_CCD Or MyDeviceModelType = DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD)
                    'intSupportFunctionCheck
                    Dim bIsFileTypeNoLicence As Boolean = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence

                    ' For example, CompactPdf on a CCD model gives only 200 and 300 dpi even with
                    ' the licence flag set; on another model with the flag, all four resolutions
                    ' appear.
                    If (Not (bIsCcdDevice) And bIsFileTypeNoLicence) Then
                        .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                        .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                    End If
                ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                    If myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                        .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                    End If
                Else
                    .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same rules as the overload above, but the format comes from myFileFormat instead of the
        ''' key. This lets a list be built for a format that is not yet stored on the key. The two
        ''' bodies are duplicates, so any change to the rules must be made in both.
        ''' </summary>
        Public Shared Function GetResolutionMoselItemList( _
            ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
            ByVal myDeviceInfo As DataObjectV71.CDevice, _
            ByVal myFileFormat As String) As ArrayList
            Dim objComboList As New ArrayList
            Dim MyDeviceModelType As DataObjectV71.CDevice.DeviceModelType

            MyDeviceModelType = myDeviceInfo.GetMyModelType()
            With objComboList
                .Add(New CComboBoxListItem("Dpi200x200", Library.CResource.GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi300x300", Library.CResource.GetResource("ScanType_Dpi_300_300_Mosel", "", "")))
                If myFileFormat.Equals("CompactPdf") Then
                    'CCD DeviceCheck
                    Dim bIsCcdDevice As Boolean = (MyDeviceModelType = DataObjectV71.CDevice.DeviceModelType.bizhub_3601_CCD Or MyDeviceModelType = DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD)
                    'intSupportFunctionCheck
                    Dim bIsFileTypeNoLicence As Boolean = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence

                    If (Not (bIsCcdDevice) And bIsFileTypeNoLicence) Then
                        .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                        .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                    End If
                ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                    If myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                        .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                    End If
                Else
                    .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If

            End With

            Return objComboList
        End Function
        ''' <summary>
        ''' Four fixed fax resolution codes, the same codes as the Fax branch of
        ''' GetResolutionItemList but labelled from ScanType_Dpi_ resource keys.
        ''' </summary>
        Public Shared Function GetFaxResolutionMoselItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Normal", Library.CResource.GetResource("ScanType_Dpi_Normal", "", "")))
                .Add(New CComboBoxListItem("Fine", Library.CResource.GetResource("ScanType_Dpi_Fine", "", "")))
                .Add(New CComboBoxListItem("SuperFine", Library.CResource.GetResource("ScanType_Dpi_SuperFine", "", "")))
                .Add(New CComboBoxListItem("UltraSuperFine", Library.CResource.GetResource("ScanType_Dpi_UltraSuperFine", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Seven base types come first, then Custom when IsSupportCustomDocumentMode is True. One
        ''' further type is added only when the key's current OriginalImage.Type already equals it,
        ''' so a key set to that type still finds a matching item. SimpleBinary always comes last.
        ''' Type is compared with String.Equals, exactly; a Nothing Type raises
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, ByVal IsSupportCustomDocumentMode As Boolean) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Text", Library.CResource.GetResource("OriginalImage_Text", "", "")))
                .Add(New CComboBoxListItem("TextPhoto", Library.CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                .Add(New CComboBoxListItem("Photo", Library.CResource.GetResource("OriginalImage_Photo", "", "")))
                .Add(New CComboBoxListItem("LowContrastOriginal", Library.CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", Library.CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("PrintedPhoto", Library.CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("GenerationCopy", Library.CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
                If IsSupportCustomDocumentMode Then
                    .Add(New CComboBoxListItem("Custom", Library.CResource.GetResource("OriginalImage_Custom", "", "")))
                End If
                If (objProgramKey.ScanConfiguration.OriginalImage.Type.Equals("FieryScan")) Then
                    .Add(New CComboBoxListItem("FieryScan", Library.CResource.GetResource("OriginalImage_FieryScan", "", "")))
                End If
                .Add(New CComboBoxListItem("SimpleBinary", Library.CResource.GetResource("OriginalImage_SimpleBinary", "", "")))
            End With
            Return objComboList
        End Function

        ''' <summary>
        ''' Always the same three colour modes, whatever the key's send group, unlike
        ''' GetAutoColorItemList, which adds Black only for Scan.
        ''' </summary>
        Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("FullColor", Library.CResource.GetResource("Color_FullColor", "", "")))
                .Add(New CComboBoxListItem("Grayscale", Library.CResource.GetResource("Color_Grayscale", "", "")))
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("Color_Black", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Pdf, CompactPdf, Jpeg, Tiff and OfficeOpenXml are always present. Xps needs a model type
        ''' that is not the enum's zero value and not one particular CCD type, plus the
        ''' IsFileTypeNoLicence flag. CompactXps needs the same plus isCompactXPS. Docx and Xlsx are
        ''' added last when IsHighiyEfficient is True and the model is the one type tested. For
        ''' example, a licensed model outside those exclusions with isCompactXPS and no other flag
        ''' gets seven items.
        ''' </summary>
        Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean, ByVal IsHighiyEfficient As Boolean, ByVal myDeviceInfo As DataObjectV71.CDevice) As ArrayList
            Dim objComboList As New ArrayList
            Dim MyDeviceModelType As DataObjectV71.CDevice.DeviceModelType

            MyDeviceModelType = myDeviceInfo.GetMyModelType()
            With objComboList
                .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                .Add(New CComboBoxListItem("CompactPdf", Library.CResource.GetResource("ScanType_CompactPdf", "", "")))
                .Add(New CComboBoxListItem("Jpeg", Library.CResource.GetResource("ScanType_Jpeg", "", "")))
                .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                ' And does not short-circuit, so all three operands are evaluated even when the
                ' model test is False. The device's SupportFunction.AppOption path must therefore
                ' be reachable on every call.
                If MyDeviceModelType <> 0 And _
                    MyDeviceModelType <> DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD And _
                    myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                    .Add(New CComboBoxListItem("Xps", Library.CResource.GetResource("ScanFaxType_Xps", "", "")))
                End If
                If isCompactXPS Then
                    If MyDeviceModelType <> 0 And _
                        MyDeviceModelType <> DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD And _
                        myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("CompactXps", Library.CResource.GetResource("ScanFaxType_Compact_Xps", "", "")))
                    End If
                End If
                .Add(New CComboBoxListItem("OfficeOpenXml", Library.CResource.GetResource("ScanFaxType_OfficeOpenXml", "", "")))
                If IsHighiyEfficient AndAlso MyDeviceModelType = DataObjectV71.CDevice.DeviceModelType.Iq500 Then
                    .Add(New CComboBoxListItem("Docx", Library.CResource.GetResource("ScanFaxType_Docx", "", "")))
                    .Add(New CComboBoxListItem("Xlsx", Library.CResource.GetResource("ScanFaxType_Xlsx", "", "")))
                End If

            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Same rules as GetFileFormatMoselItemList except that CompactPdf is never offered, so the
        ''' most items this list can return is eight.
        ''' </summary>
        Public Shared Function GetFileFormatMoselItemList_NoCompactPdf(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean, ByVal IsHighiyEfficient As Boolean, ByVal myDeviceInfo As DataObjectV71.CDevice) As ArrayList
            Dim objComboList As New ArrayList
            Dim MyDeviceModelType As DataObjectV71.CDevice.DeviceModelType

            MyDeviceModelType = myDeviceInfo.GetMyModelType()
            With objComboList
                .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                .Add(New CComboBoxListItem("Jpeg", Library.CResource.GetResource("ScanType_Jpeg", "", "")))
                .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                If MyDeviceModelType <> 0 And _
                    MyDeviceModelType <> DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD And _
                    myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                    .Add(New CComboBoxListItem("Xps", Library.CResource.GetResource("ScanFaxType_Xps", "", "")))
                End If
                If isCompactXPS Then
                    If MyDeviceModelType <> 0 And _
                        MyDeviceModelType <> DataObjectV71.CDevice.DeviceModelType.bizhub_4021_CCD And _
                        myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                        .Add(New CComboBoxListItem("CompactXps", Library.CResource.GetResource("ScanFaxType_Compact_Xps", "", "")))
                    End If
                End If
                .Add(New CComboBoxListItem("OfficeOpenXml", Library.CResource.GetResource("ScanFaxType_OfficeOpenXml", "", "")))
                If IsHighiyEfficient AndAlso MyDeviceModelType = DataObjectV71.CDevice.DeviceModelType.Iq500 Then
                    .Add(New CComboBoxListItem("Docx", Library.CResource.GetResource("ScanFaxType_Docx", "", "")))
                    .Add(New CComboBoxListItem("Xlsx", Library.CResource.GetResource("ScanFaxType_Xlsx", "", "")))
                End If

            End With

            Return objComboList
        End Function
        ''' <summary>
        ''' Two fixed merge types, Image then Character.
        ''' </summary>
        Public Shared Function GetPdfMergeTypeItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Image", Library.CResource.GetResource("PdfMergeType_Image", "", "")))
                .Add(New CComboBoxListItem("Character", Library.CResource.GetResource("PdfMergeType_Character", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Fourteen fixed sizes come first, then at most one Fls size chosen by the device. Then
        ''' come the extra sizes for the device's market area: three for Japan, three for
        ''' NorthAmerica, four for Europe, and none for other areas. For example, a Japan device
        ''' reporting Fls2 gets 14 + 1 + 3 = 18 items.
        ''' </summary>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV71.CDevice, ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("SizeCode_A3", "", "")))
                .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("SizeCode_B4", "", "")))
                .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("SizeCode_A4", "", "")))
                .Add(New CComboBoxListItem("B5", Library.CResource.GetResource("SizeCode_B5", "", "")))
                .Add(New CComboBoxListItem("A5", Library.CResource.GetResource("SizeCode_A5", "", "")))
                .Add(New CComboBoxListItem("B6", Library.CResource.GetResource("SizeCode_B6", "", "")))
                .Add(New CComboBoxListItem("A6", Library.CResource.GetResource("SizeCode_A6", "", "")))
                .Add(New CComboBoxListItem("In11x17", Library.CResource.GetResource("SizeCode_In11x17", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x14", Library.CResource.GetResource("SizeCode_In8_1_2x14", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x11", Library.CResource.GetResource("SizeCode_In8_1_2x11", "", "")))
                .Add(New CComboBoxListItem("In7_1_4x10_1_2", Library.CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))
                .Add(New CComboBoxListItem("In5_1_2x8_1_2", Library.CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))
                .Add(New CComboBoxListItem("8K_3", Library.CResource.GetResource("SizeCode_8K_3", "", "")))
                .Add(New CComboBoxListItem("16K_3", Library.CResource.GetResource("SizeCode_16K_3", "", "")))

                ' At most one Fls size is added, chosen by the device. None adds none.
                Select Case objDeviceInfo.WhatIsMyFoolsCap
                    Case FoolsCapType.Fls1
                        .Add(New CComboBoxListItem("Fls1", Library.CResource.GetResource("SizeCode_Fls1", "", "")))

                    Case FoolsCapType.Fls2
                        .Add(New CComboBoxListItem("Fls2", Library.CResource.GetResource("SizeCode_Fls2", "", "")))

                    Case FoolsCapType.Fls3
                        .Add(New CComboBoxListItem("Fls3", Library.CResource.GetResource("SizeCode_Fls3", "", "")))

                    Case FoolsCapType.Fls4
                        .Add(New CComboBoxListItem("Fls4", Library.CResource.GetResource("SizeCode_Fls4", "", "")))

                    Case FoolsCapType.Fls5
                        .Add(New CComboBoxListItem("Fls5", Library.CResource.GetResource("SizeCode_Fls5", "", "")))

                    Case FoolsCapType.Fls6
                        .Add(New CComboBoxListItem("Fls6", Library.CResource.GetResource("SizeCode_Fls6", "", "")))

                    Case FoolsCapType.None
                End Select

                ' Market areas other than Japan, NorthAmerica and Europe add no extra sizes.
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case MarketAreaType.Japan
                        .Add(New CComboBoxListItem("JapanesePostCard", Library.CResource.GetResource("SizeCode_JapanesePostCard", "", "")))
                        .Add(New CComboBoxListItem("PhotoE", Library.CResource.GetResource("SizeCode_PhotoE", "", "")))
                        .Add(New CComboBoxListItem("PhotoL", Library.CResource.GetResource("SizeCode_PhotoL", "", "")))

                    Case MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", Library.CResource.GetResource("SizeCode_In4x6", "", "")))
                        .Add(New CComboBoxListItem("In3x5", Library.CResource.GetResource("SizeCode_In3x5", "", "")))
                        .Add(New CComboBoxListItem("In225x325", Library.CResource.GetResource("SizeCode_In225x325", "", "")))

                    Case MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", Library.CResource.GetResource("SizeCode_PostCard4x6", "", "")))
                        .Add(New CComboBoxListItem("9x13", Library.CResource.GetResource("SizeCode_9x13", "", "")))
                        .Add(New CComboBoxListItem("10x15", Library.CResource.GetResource("SizeCode_10x15", "", "")))
                        .Add(New CComboBoxListItem("13x18", Library.CResource.GetResource("SizeCode_13x18", "", "")))

                End Select
            End With

            Return objComboList
        End Function


        ''' <summary>
        ''' A4-device variant with ten base sizes; A3, B4, In11x17 and 8K_3 are left out. The Fls
        ''' and market extras follow, then five sizes always added at the end. For example, a
        ''' NorthAmerica device reporting Fls1 gets 10 + 1 + 3 + 5 = 19 items.
        ''' </summary>
        Public Shared Function GetPaperSizeItemListForA4Device(ByVal objDeviceInfo As DataObjectV71.CDevice, ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("SizeCode_A4", "", "")))
                .Add(New CComboBoxListItem("B5", Library.CResource.GetResource("SizeCode_B5", "", "")))
                .Add(New CComboBoxListItem("A5", Library.CResource.GetResource("SizeCode_A5", "", "")))
                .Add(New CComboBoxListItem("B6", Library.CResource.GetResource("SizeCode_B6", "", "")))
                .Add(New CComboBoxListItem("A6", Library.CResource.GetResource("SizeCode_A6", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x14", Library.CResource.GetResource("SizeCode_In8_1_2x14", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x11", Library.CResource.GetResource("SizeCode_In8_1_2x11", "", "")))
                .Add(New CComboBoxListItem("In7_1_4x10_1_2", Library.CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))
                .Add(New CComboBoxListItem("In5_1_2x8_1_2", Library.CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))
                .Add(New CComboBoxListItem("16K_3", Library.CResource.GetResource("SizeCode_16K_3", "", "")))

                ' This Select has no Fls4 case, so a device reporting Fls4 adds no Fls size to
                ' this list, while GetPaperSizeItemList adds one for it.
                Select Case objDeviceInfo.WhatIsMyFoolsCap
                    Case FoolsCapType.Fls1
                        .Add(New CComboBoxListItem("Fls1", Library.CResource.GetResource("SizeCode_Fls1", "", "")))

                    Case FoolsCapType.Fls2
                        .Add(New CComboBoxListItem("Fls2", Library.CResource.GetResource("SizeCode_Fls2", "", "")))

                    Case FoolsCapType.Fls3
                        .Add(New CComboBoxListItem("Fls3", Library.CResource.GetResource("SizeCode_Fls3", "", "")))

                    Case FoolsCapType.Fls5
                        .Add(New CComboBoxListItem("Fls5", Library.CResource.GetResource("SizeCode_Fls5", "", "")))

                    Case FoolsCapType.Fls6
                        .Add(New CComboBoxListItem("Fls6", Library.CResource.GetResource("SizeCode_Fls6", "", "")))

                    Case FoolsCapType.None
                End Select

                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case MarketAreaType.Japan
                        .Add(New CComboBoxListItem("JapanesePostCard", Library.CResource.GetResource("SizeCode_JapanesePostCard", "", "")))
                        .Add(New CComboBoxListItem("PhotoE", Library.CResource.GetResource("SizeCode_PhotoE", "", "")))
                        .Add(New CComboBoxListItem("PhotoL", Library.CResource.GetResource("SizeCode_PhotoL", "", "")))

                    Case MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", Library.CResource.GetResource("SizeCode_In4x6", "", "")))
                        .Add(New CComboBoxListItem("In3x5", Library.CResource.GetResource("SizeCode_In3x5", "", "")))
                        .Add(New CComboBoxListItem("In225x325", Library.CResource.GetResource("SizeCode_In225x325", "", "")))

                    Case MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", Library.CResource.GetResource("SizeCode_PostCard4x6", "", "")))
                        .Add(New CComboBoxListItem("9x13", Library.CResource.GetResource("SizeCode_9x13", "", "")))
                        .Add(New CComboBoxListItem("10x15", Library.CResource.GetResource("SizeCode_10x15", "", "")))
                        .Add(New CComboBoxListItem("13x18", Library.CResource.GetResource("SizeCode_13x18", "", "")))
                End Select

                ' These five sizes are appended after the market extras for every device, so they
                ' always end the list.
                .Add(New CComboBoxListItem("JapaneseDoublePostCard", Library.CResource.GetResource("SizeCode_JapaneseDoublePostCard", "", "")))
                .Add(New CComboBoxListItem("In8x10", Library.CResource.GetResource("SizeCode_In8x10", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x12_11_16", Library.CResource.GetResource("SizeCode_In8_1_2x12_11_16", "", "")))
                .Add(New CComboBoxListItem("In8x10_1_2", Library.CResource.GetResource("SizeCode_In8x10_1_2", "", "")))
                .Add(New CComboBoxListItem("B5_ISO", Library.CResource.GetResource("SizeCode_B5_ISO", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' Builds five columns with indices 0 to 4, matching the SUBITEM_ constants: status,
        ''' number, key name, send mode and address. The first four are 65, 40, 150 and 55 wide, and
        ''' the address column is given -2. All columns align left except the number column, which
        ''' is centred.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_ProgramKeyName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(3, Library.CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(4, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' ListView.Clear removes every item as well as every column, so the view is empty
        ''' afterwards and its rows must be added again. The columns are re-added in collection
        ''' order through each CListColumn's AddColumn.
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
        ''' Keys whose IsExist is False get the full scan/fax defaults. Existing keys keep their
        ''' settings, but an empty or zero OriginalSize dimension becomes "30" and an empty or zero
        ''' XYZoom factor becomes "1". Every key, existing or not, then has an FTP port of "0"
        ''' changed to "21" and a WebDAV port of "0" changed to "80".
        ''' </summary>
        Public Shared Sub SettingDefaultCollection( _
            ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, _
            ByVal IsA4Device As Boolean)

            For Each objItem As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                With objItem
                    If Not .IsExist Then

                        SetDefaultValue_ScanFax(objItem, IsA4Device)
                    Else
                        With .ScanConfiguration.OriginalSize.Dimension
                            ' The empty string is tested first because CDbl("") would throw. Text
                            ' such as "0.0" converts to 0 and is replaced too, and any other
                            ' non-numeric text raises InvalidCastException.
                            If .X = "" Then
                                .X = "30"
                            ElseIf CDbl(.X) = 0 Then
                                .X = "30"
                            End If

                            If .Y = "" Then
                                .Y = "30"
                            ElseIf CDbl(.Y) = 0 Then
                                .Y = "30"
                            End If
                        End With
                        With .ScanConfiguration.Zoom.XYZoom
                            ' Same guard order as the dimensions: empty text first, then a numeric
                            ' zero, both becoming "1"; any non-zero number is kept.
                            If .X = "" Then
                                .X = "1"
                            ElseIf CDbl(.X) = 0 Then
                                .X = "1"
                            End If

                            If .Y = "" Then
                                .Y = "1"
                            ElseIf CDbl(.Y) = 0 Then
                                .Y = "1"
                            End If
                        End With
                    End If

                    With .SendConfiguration.AddressInfo.FtpServerMode
                        ' Only the exact text "0" is replaced, so an empty port or "00" stays as
                        ' it is. 21 is the standard FTP port.
                        If .PortNo = "0" Then
                            .PortNo = "21"
                        End If
                    End With

                    With .SendConfiguration.AddressInfo.WebDavMode
                        ' Again only the exact text "0" is replaced; 80 is the standard HTTP port,
                        ' used as the WebDAV default.
                        If .PortNo = "0" Then
                            .PortNo = "80"
                        End If
                    End With
                End With
            Next

        End Sub


        ''' <summary>
        ''' Resets one key while keeping what identifies it. The name, send group, send mode and
        ''' network-fax model are read first, SetDefault(False) clears the key, and those four
        ''' values are written back. Only after that do the scan/fax defaults and the ReferLicence
        ''' reset run, so the send-mode and target-model tests in the scan/fax step see the kept
        ''' values rather than reset ones.
        ''' </summary>
        Public Shared Sub SettingDefault(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
            ByVal IsA4Device As Boolean)

            Dim strName As String = objProgramKey.Name
            Dim strSendGroup As String
            Dim strSendMode As String
            Dim strUseModel As String

            strSendGroup = objProgramKey.SendConfiguration.SendGroup
            strSendMode = objProgramKey.SendConfiguration.AddressInfo.SendMode
            strUseModel = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

            objProgramKey.SetDefault(False)
            objProgramKey.Name = strName
            With objProgramKey
                With .SendConfiguration
                    .SendGroup = strSendGroup
                    .AddressInfo.SendMode = strSendMode
                End With

                .FaxConfiguration.NetworkFaxMode.Model = strUseModel
            End With

            SetDefaultValue_ScanFax(objProgramKey, IsA4Device)

            SetDefaultValue_Reffer(objProgramKey)


        End Sub

        ''' <summary>
        ''' Resets only the key's ReferLicence settings; SettingDefault calls it as its last step.
        ''' </summary>
        Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey)
            objProgramKey.ReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' Builds the defaults on a fresh temporary key, then replaces the target's whole
        ''' ScanConfiguration with a copy of the temporary one. Every scan setting on the target is
        ''' therefore overwritten, not merged. The only change outside ScanConfiguration is for
        ''' SipFax or IPAddressFax keys whose target model is not COLOR: their colour info becomes
        ''' non-auto Black.
        ''' </summary>
        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey, _
            ByVal IsA4Device As Boolean)
            Dim objTemp As New DataObjectV71.Device.Address.CProgramKey

            If IsA4Device Then
                ' Runs before the explicit values below, so wherever both touch the same field,
                ' the values set below take precedence.
                objTemp.ScanConfiguration.OriginalSize.SetDefaultForA4()
            End If

            With objTemp
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                .ScanConfiguration.OriginalErase.IsFrameErase = True

                Select Case objProgramKey.WhatIsMySendMode
                    ' FileFormat ends as "Pdf" in every branch; the branches differ only in
                    ' whether the colour info is forced to Black.
                    Case SendModeType.SipFax, SendModeType.IPAddressFax

                        Select Case objProgramKey.WhatIsMyTargetModel
                            Case TargetModelType.COLOR
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                .ScanConfiguration.FileFormat = "Pdf"
                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                ' Written straight into the target key, because the copy made
                                ' afterwards carries only ScanConfiguration and not
                                ' JobCommonConfiguration.
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy
                        End Select
                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select

                ' Assigns a copy of the temporary key's configuration, so the target does not
                ' share the object held by the temporary key.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy()

            End With

        End Sub

        ''' <summary>
        ''' Maps each entry flag to its empty counterpart. An unsent change or import error becomes
        ''' Deleted, so the deletion is still written to the device. Keys already NotRegistered or
        ''' Deleted keep their flag. Only the name is cleared; other settings stay on the key.
        ''' </summary>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DataObjectV71.Device.Address.CProgramKey)
            With objProgramKey
                Select Case .EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        .EditFlag = EEditFlag.NotRegistered

                    Case EEditFlag.Modified
                        .EditFlag = EEditFlag.Deleted

                    Case EEditFlag.OnError, EEditFlag.RegisterError
                        .EditFlag = EEditFlag.Deleted
                End Select
                .Name = ""

            End With
        End Sub

        ''' <summary>
        ''' Three IFax compression codes, in the order MMR, MR, MH.
        ''' </summary>
        Public Shared Function GetCompressionItemList() As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("MMR", Library.CResource.GetResource("Ifax_Resolution_Mmr", "", "")))
                .Add(New CComboBoxListItem("MR", Library.CResource.GetResource("Ifax_Resolution_Mr", "", "")))
                .Add(New CComboBoxListItem("MH", Library.CResource.GetResource("Ifax_Resolution_Mh", "", "")))
            End With

            Return objComboList
        End Function

        '********************************************
        'IFax setting
        '********************************************
        Public Shared Function GetPaperSizeItemList() As ArrayList
            ' This parameterless overload always uses the A-series labels; the overload that takes
            ' a device swaps in other labels for North America.
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("Ifax_Paper_A3", "", "")))
                .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("Ifax_Paper_B4", "", "")))
                .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("Ifax_Paper_A4", "", "")))
            End With

            Return objComboList
        End Function
        '********************************************
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV71.CDevice) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                ' In North America the labels become Ledger, Legal and Letter, but the stored values
                ' stay "A3", "B4" and "A4", so saved data is the same in every region.
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("Ifax_Paper_Ledger", "", "")))
                        .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("Ifax_Paper_Legal", "", "")))
                        .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("Ifax_Paper_Letter", "", "")))

                    Case Else
                        .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("Ifax_Paper_A3", "", "")))
                        .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("Ifax_Paper_B4", "", "")))
                        .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("Ifax_Paper_A4", "", "")))

                End Select
            End With

            Return objComboList
        End Function
        '********************************************

        Public Shared Function GetResolutionItemList() As ArrayList
            ' Parameterless IFax resolution list, separate from the overload that takes a program
            ' key. The codes use underscores and run from 600_600 down to 200_100.
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("600_600", Library.CResource.GetResource("Ifax_Compression_600_600", "", "")))
                .Add(New CComboBoxListItem("400_400", Library.CResource.GetResource("Ifax_Compression_400_400", "", "")))
                .Add(New CComboBoxListItem("200_200", Library.CResource.GetResource("Ifax_Compression_200_200", "", "")))
                .Add(New CComboBoxListItem("200_100", Library.CResource.GetResource("Ifax_Compression_200_100", "", "")))
            End With

            Return objComboList
        End Function

        '********************************************
        'Search PDF setting
        '********************************************
        Public Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection) As ArrayList
            ' Builds items only from the languages the device reports, in the collection's order.
            ' An empty collection yields a single item with empty code and label. A collection
            ' holding only unrecognised codes yields an empty list, because unmatched codes are
            ' skipped.
            Dim objComboList As New ArrayList
            With objComboList
                If SearchablePdfLanguageList.Count < 1 Then
                    .Add(New CComboBoxListItem("", ""))
                Else
                    For Each SearchablePdfLanguage As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage In SearchablePdfLanguageList
                        ' The device's code must equal one of the 31 listed strings to produce an
                        ' item. The item keeps that code as given, and its label comes from
                        ' Language_ followed by the same code.
                        Select Case SearchablePdfLanguage.Language
                            Case "Ja"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Ja", "", "")))
                            Case "En"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_En", "", "")))
                            Case "Fr"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Fr", "", "")))
                            Case "It"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_It", "", "")))
                            Case "De"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_De", "", "")))
                            Case "Es"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Es", "", "")))
                            Case "Zh_Cn"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Zh_Cn", "", "")))
                            Case "Zh_Tw"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Zh_Tw", "", "")))
                            Case "Ko"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Ko", "", "")))
                            Case "Nl"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Nl", "", "")))
                            Case "Da"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Da", "", "")))
                            Case "No"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_No", "", "")))
                            Case "Sv"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Sv", "", "")))
                            Case "Fi"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Fi", "", "")))
                            Case "Pt"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Pt", "", "")))
                            Case "Tr"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Tr", "", "")))
                            Case "El"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_El", "", "")))
                            Case "Cs"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Cs", "", "")))
                            Case "Pl"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Pl", "", "")))
                            Case "Hu"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Hu", "", "")))
                            Case "Sk"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Sk", "", "")))
                            Case "Ru"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Ru", "", "")))
                            Case "Ca"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Ca", "", "")))
                            Case "Lt"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Lt", "", "")))
                            Case "Et"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Et", "", "")))
                            Case "Lv"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Lv", "", "")))
                            Case "Sl"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Sl", "", "")))
                            Case "Ro"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Ro", "", "")))
                            Case "Uk"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Uk", "", "")))
                            Case "Bg"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Bg", "", "")))
                            Case "Hr"
                                .Add(New CComboBoxListItem(SearchablePdfLanguage.Language, Library.CResource.GetResource("Language_Hr", "", "")))
                        End Select
                    Next
                End If

            End With

            Return objComboList
        End Function
        '********************************************

        '********************************************
        'Output Type setting
        '********************************************
        Public Shared Function GetOutputTypeItemList(ByVal IsOcrEnable As Boolean, Optional ByVal sFileFormat As String = "") As ArrayList
            ' With OCR off, only ImageOnly is offered. With OCR on, the choices follow
            ' sFileFormat. OfficeOpenXml gets ImagePreference, Docx gets TextPreference,
            ' ImagePreference and ImageAndText, and Xlsx gets ImageAndText and TextOnly. Any other
            ' format, including the default empty string, falls back to ImageOnly.
            Dim objComboList As New ArrayList

            With objComboList
                If IsOcrEnable Then
                    Select Case sFileFormat
                        Case "OfficeOpenXml"
                            .Add(New CComboBoxListItem("ImagePreference", Library.CResource.GetResource("OutputType_ImagePreference", "", "")))
                            Exit Select
                        Case "Docx"
                            .Add(New CComboBoxListItem("TextPreference", Library.CResource.GetResource("OutputType_TextPreference", "", "")))
                            .Add(New CComboBoxListItem("ImagePreference", Library.CResource.GetResource("OutputType_ImagePreference", "", "")))
                            .Add(New CComboBoxListItem("ImageAndText", Library.CResource.GetResource("OutputType_ImageAndText", "", "")))
                            Exit Select
                        Case "Xlsx"
                            .Add(New CComboBoxListItem("ImageAndText", Library.CResource.GetResource("OutputType_ImageAndText", "", "")))
                            .Add(New CComboBoxListItem("TextOnly", Library.CResource.GetResource("OutputType_TextOnly", "", "")))
                            Exit Select
                        Case Else
                            .Add(New CComboBoxListItem("ImageOnly", Library.CResource.GetResource("OutputType_ImageOnly", "", "")))
                            Exit Select
                    End Select
                Else
                    .Add(New CComboBoxListItem("ImageOnly", Library.CResource.GetResource("OutputType_ImageOnly", "", "")))
                End If
            End With

            Return objComboList
        End Function
        '********************************************

        '********************************************
        'PDF/A setting
        '********************************************
        Public Shared Function GetPdf_A() As ArrayList
            ' PDF/A-1a and PDF/A-1b first, with Off as the last choice.
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Pdf_A_1a", Library.CResource.GetResource("Pdf_A_1a", "", "")))
                .Add(New CComboBoxListItem("Pdf_A_1b", Library.CResource.GetResource("Pdf_A_1b", "", "")))
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("Pdf_A_Off", "", "")))
            End With

            Return objComboList
        End Function

        ''' <summary>
        ''' True when at least one registered stamp's Entry converts to True with CBool; an empty
        ''' list gives False. OrElse stops converting once a True is found, so a non-Boolean Entry
        ''' after the first True one is never read. Such an Entry before it raises
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As DataObjectV71.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            Dim i As Integer
            Dim ICount As Boolean = False
            For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                ICount = ICount OrElse CBool(objFileListStamp.RegistFileStampList.Item(i).Entry)
            Next

            Return CType(ICount, Boolean)

        End Function

        ''' <summary>
        ''' True when any header/footer stamp's Enable is exactly "On"; an empty list, or one with
        ''' no "On" entry, gives False.
        ''' </summary>
        Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As DataObjectV71.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
            Dim i As Integer
            Dim ICount As Boolean = False
            For i = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                If objHeaderFooterStamp.HeaderFooterStampList.Item(i).Enable = "On" Then
                    ICount = True
                Else
                    ' Leaves ICount unchanged. Widened to Integer, True is -1, and -1 Xor 0 is -1,
                    ' which converts back to True; False is 0, and 0 Xor 0 is 0, which converts
                    ' back to False.
                    ICount = ICount Xor 0
                End If
            Next

            Return CType(ICount, Boolean)

        End Function

        ''' <summary>
        ''' Filters clipboard keys down to those this device can use. IFax, SipFax, IPAddressFax and
        ''' WebDAV keys are kept only when objParameterInfo reports support for that mode on
        ''' objMyDeviceInfo. Keys of every other send mode are always kept. Kept keys go into a new
        ''' collection through Copy, and the clipboard collection itself is not modified.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection, _
                ByVal objMyDeviceInfo As DataObjectV71.CDevice, _
                ByVal objParameterInfo As GUI.CParameterInfo) As DataObjectV71.Device.Address.CProgramKeyCollection
            Dim objPasteEnableData As DataObjectV71.Device.Address.CProgramKeyCollection
            Dim objTmpProgramKey As DataObjectV71.Device.Address.CProgramKey


            objPasteEnableData = New DataObjectV71.Device.Address.CProgramKeyCollection

            For Each ProgramKey As DataObjectV71.Device.Address.CProgramKey In objClipProgramKeyCollection
                ' Reset on every pass so that a key whose mode is unsupported does not re-add the
                ' copy made for the previous key.
                objTmpProgramKey = Nothing

                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                End With
                Select Case ProgramKey.WhatIsMySendMode
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.IFax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objTmpProgramKey = ProgramKey.Copy
                        End If
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objTmpProgramKey = ProgramKey.Copy
                        End If
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objTmpProgramKey = ProgramKey.Copy
                        End If
                    Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.WebDAV
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objTmpProgramKey = ProgramKey.Copy
                        End If
                    Case Else
                        objTmpProgramKey = ProgramKey.Copy
                End Select

                If Not objTmpProgramKey Is Nothing Then
                    objPasteEnableData.Add(objTmpProgramKey.Copy())
                End If
            Next

            Return objPasteEnableData
        End Function

        ''' <summary>
        ''' Off comes first with the Function_NoSetting label, and Sha256 is always offered. Sha1 is
        ''' added between them only when the device's security settings have FIPS mode disabled.
        ''' </summary>
        Public Shared Function GetSignatureSettingItemList(ByVal objDevice As DataObjectV71.CDevice) As ArrayList
            Dim objComboList As New ArrayList

            With objComboList
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("Function_NoSetting", "", "")))
                If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsFipsModeEnable Then
                    .Add(New CComboBoxListItem("Sha1", Library.CResource.GetResource("SignatureSetting_ENC_SHA1", "", "")))
                End If
                .Add(New CComboBoxListItem("Sha256", Library.CResource.GetResource("SignatureSetting_ENC_SHA256", "", "")))
            End With

            Return objComboList
        End Function
    End Class
End Namespace
