' Shared helpers that check, count, reset and list program-key records held in
' CProgramKeyCollection objects, and build the option lists shown when one is edited. Validator
' runs the shared Validater rules first, then model, send-mode and S/MIME certificate checks, and
' returns a resource key for the first problem it records; ImportDataValidator applies it to every
' entered key and marks failures NotRegistered. RemoveAbbrData and RemoveGroupAbbrData reset keys
' that point at a removed address number, while the IsFoundLink functions only report such links.
' The many Get...ItemList functions return fresh ArrayLists of CComboBoxListItem value/label pairs
' whose labels come from CResource. The remaining routines reset keys to defaults, filter
' clipboard keys for pasting, and set up the list-view columns.
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI

Namespace Utility
    ''' <summary>
    ''' ProgramKey操作用Utility
    ''' </summary>
    Public Class CProgramKey
#Region "Const Column Defintion for ChangeColor"
        ''' <summary>
        ''' Sub-item indexes of the program-key list view, from left to right. CreateListColumns
        ''' builds each column with one of these indexes, so a change here and the column layout
        ''' must be made together.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
#End Region
        ''' <summary>
        ''' Numeric codes for send groups, with All as 0. The methods below test send groups through
        ''' Common.CEnumDefine.SendGroupType, not through this nested enum.
        ''' </summary>
        Public Enum SendGroupType
            All = 0
            Scan = 1
            Fax = 2
        End Enum
        ''' <summary>
        ''' Checks one program key and returns True when no problem is found; otherwise
        ''' strErrorResource receives the resource key of the message and False is returned. The
        ''' checks run in a fixed order: the shared Validater rules, then the monochrome scan check
        ''' when blnDoSendTypeNoneCheck is True, then the send-mode checks, then the S/MIME
        ''' certificate date for SMB. The first two return at once; the later ones only set
        ''' strErrorResource, and each later step is skipped once it is set. strUseBoxID must be
        ''' empty or text CBool accepts, and devDate must be text CDate accepts.
        ''' </summary>
        Public Shared Function Validator(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean, ByVal devDate As String, Optional ByVal IsPrefixSuffix As Boolean = True) As Boolean
            ' Cleared first because the argument is ByRef and a caller may reuse one variable
            ' across keys, as ImportDataValidator does; every later step tests it for emptiness,
            ' so a stale value would fail a valid key.
            strErrorResource = ""
            Dim sss As ErrorListItem
            If strErrorResource = "" Then
                ' Validater is shared state: the item code and error status are set before Execute
                ' and stay set after this method returns, so anything reading them afterwards sees
                ' the values of the last step that assigned them.
                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
                Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
                ' IsPrefixSuffix goes straight through to Execute. When Execute fails, only the
                ' first entry of ErrorLists is turned into a resource key, so further errors on
                ' the same key are not reported.
                If Validater.Execute(objProgramKey, IsPrefixSuffix) = False Then
                    sss = CType(Validater.ErrorLists(0), ErrorListItem)
                    strErrorResource = CValidateError.ToResource(sss.ErrorStatus, sss.ErrorFormatPatternValue)
                End If
                If strErrorResource <> "" Then
                    Return False
                End If
            End If
            ' Import validation passes False here, which skips both this model check and the None
            ' send-mode check further down.
            If blnDoSendTypeNoneCheck = True Then
                ' A key targeting the monochrome model fails at once when its scan setting is off,
                ' before any send-mode check runs.
                If objProgramKey.WhatIsMyTargetModel() = Common.CEnumDefine.TargetModelType.Monochrome Then
                    If objProgramKey.IsEnableScanSetting = False Then
                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_ModelTypeColor"
                        Return False
                    End If
                End If
            End If
            ' Only the Box and None send modes have checks in this Select; every other mode passes
            ' through with strErrorResource still empty.
            Select Case objProgramKey.WhatIsMySendMode
                Case Common.CEnumDefine.SendModeType.Box
                    If strUseBoxID <> "" Then 'Remark : Only Ph2.2 can execute this checking...
                        ' CBool turns strUseBoxID into the flag for CheckNeccesaryBox, so the text
                        ' must be "True", "False" or a number; any other non-empty text makes
                        ' CBool throw. strErrorResource is handed to the check, and the tests
                        ' below read it afterwards.
                        CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                    End If
                Case Common.CEnumDefine.SendModeType.None
                    If blnDoSendTypeNoneCheck = True Then
                        ' With no send mode, the key is valid only if the communication setting or
                        ' the scan setting is on; both off sets Error_NoneSendMode. Unlike the
                        ' model check this does not return early, but the non-empty resource skips
                        ' the S/MIME step and makes the final result False.
                        If objProgramKey.IsEnableCommunicationSetting = False And objProgramKey.IsEnableScanSetting = False Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                            strErrorResource = "Error_NoneSendMode"
                        End If
                    End If
            End Select

            ' The S/MIME step runs only when no earlier problem was recorded and the send mode is
            ' SMB.
            If strErrorResource = "" Then
                If objProgramKey.WhatIsMySendMode = Common.CEnumDefine.SendModeType.SMB Then
                    Dim smbInfo As DataObjectV42.Device.Address.Parameter.CAddressInfo = objProgramKey.SendConfiguration.AddressInfo
                    ' SmimeData holds the literal marker "Exist" when a certificate is attached;
                    ' any other value skips the date check.
                    If smbInfo.SmimeData = "Exist" Then
                        Dim Smime As System.Security.Cryptography.X509Certificates.X509Certificate
                        ' The certificate is built from SmimeSetting.CertData before the Try
                        ' block, so data that cannot be read as a certificate throws out of
                        ' Validator instead of producing an error resource.
                        Smime = New System.Security.Cryptography.X509Certificates.X509Certificate(smbInfo.SmimeSetting.CertData)
                        Try
                            ' Both sides are parsed by CDate under the current culture:
                            ' GetExpirationDateString gives the expiry as a local date-time
                            ' string, and devDate is the device date from the caller. The test is
                            ' strictly less-than, so a certificate expiring exactly at devDate
                            ' passes. Example: an expiry one day before devDate sets
                            ' Error_SMime_File, and one a day after passes.
                            If CDate(Smime.GetExpirationDateString) < CDate(devDate) Then
                                Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            Smime = Nothing
                        End Try

                    End If
                    smbInfo = Nothing
                End If
            End If

            ' The result depends only on whether some step left a resource key, so a step that
            ' sets Validater state without setting strErrorResource does not fail the key.
            If strErrorResource = "" Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Validates every entered key of an imported collection without the None send-mode and
        ''' monochrome checks, and marks each entered key that fails as NotRegistered. Keys that
        ''' pass, and keys whose IsEntry is False, keep their current EditFlag. The error resource
        ''' is discarded, so callers learn of failures only through the flags.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String, Optional ByVal IsPrefixSuffix As Boolean = True)
            Dim strErrorResource As String = "" '= No use item...
            Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' AndAlso means keys that are not entries are never validated, and
                    ' blnDoSendTypeNoneCheck is fixed at False for every key.
                    If .IsEntry AndAlso CProgramKey.Validator(objProgramKey, strErrorResource, sUseBoxID, False, devDate, IsPrefixSuffix) = False Then
                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                End With
            Next
        End Sub
        ''' <summary>
        ''' Counts keys by EditFlag: Registered, Modified and Appended count as entries, and every
        ''' other flag counts as empty. Example: 10 keys with 3 Registered, 1 Modified and 6 OnError
        ''' give intEntryCount 4 and intEmptyCount 6.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection _
                                   , ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            intEntryCount = 0 : intEmptyCount = 0 : intErrorCount = 0
            Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
            For Each objProgramKey In objProgramKeyCollection
                Select Case objProgramKey.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Registered _
                        , Common.CEnumDefine.EEditFlag.Modified _
                        , Common.CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                End Select
            Next
            ' Empty is derived from the total instead of being counted, so it covers every flag
            ' not listed above, NotRegistered and OnError included.
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount
        End Sub
        ''' <summary>
        ''' Appends the send-mode names, in the order written, to strSendModeList, which may be
        ''' Nothing or may already hold items; existing items stay in front. Starting from Nothing
        ''' the result has 13 entries when the device supports Box and 12 otherwise, and it ends
        ''' with an empty string.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As GUI.CParameterInfo, _
                                                                                ByVal strSendGroup As String, _
                                                                                ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice)
            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
            AddSendModeList(strSendModeList, "Ftp")
            AddSendModeList(strSendModeList, "WebDav")
            AddSendModeList(strSendModeList, "Smb")
            AddSendModeList(strSendModeList, "IPAddressFax")
            AddSendModeList(strSendModeList, "SipFax")
            AddSendModeList(strSendModeList, "Ifax")
            ' Box goes between Ifax and Abbr only when IsSupportBox reports support for this
            ' device, so every position after Ifax shifts by one between devices with and without
            ' Box.
            If objParameterInfo.IsSupportBox(objDeviceInfo) Then
                AddSendModeList(strSendModeList, "Box")
            End If
            AddSendModeList(strSendModeList, "Abbr")
            AddSendModeList(strSendModeList, "GroupAbbr")
            AddSendModeList(strSendModeList, "None")
            ' The empty string is a real entry of its own, so the list always ends with a blank
            ' choice.
            AddSendModeList(strSendModeList, "")

        End Sub

        ''' <summary>
        ''' Grows the array by one slot and stores strSendMode in the new last slot. Nothing becomes
        ''' a one-element array; otherwise ReDim Preserve copies the array into one a slot longer.
        ''' Example: a 3-element array (UBound 2) becomes 4 elements and the value lands at index 3.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)

            Else
                Dim i As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(i)
            End If
            ' After either branch UBound is the index of the newly made slot.
            strSendModeList(UBound(strSendModeList)) = strSendMode
        End Sub

        ''' <summary>
        ''' Reports the collection's own IsEdited state.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection) As Boolean
            Return objProgramKeyCollection.IsEdited
        End Function
        ''' <summary>
        ''' Reports the collection's own IsError state.
        ''' </summary>
        Public Shared Function IsError(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection) As Boolean
            Return objProgramKeyCollection.IsError
        End Function
        ''' <summary>
        ''' Resets every Abbr-mode key that sends to the given address number and marks it OnError.
        ''' Non-numeric input leaves the collection untouched. Numbers are compared after CInt on
        ''' both sides, so "007" matches "7"; this method has no exception handler, so an AbbrNo
        ''' that CInt cannot convert throws out of the loop.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, ByVal strAbbrNo As String)
            Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
            If IsNumeric(strAbbrNo) Then
                For Each objProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.Abbr Then
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                ' The flag is read before SetDefault(False) and EditFlag is
                                ' written after it, so OnError is what remains whatever SetDefault
                                ' leaves. Both branches of the Select assign OnError, so the
                                ' earlier flag does not change the outcome.
                                Dim sf As Common.CEnumDefine.EEditFlag = .EditFlag
                                .SetDefault(False)
                                Select Case sf
                                    Case Common.CEnumDefine.EEditFlag.Modified
                                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                                    Case Else
                                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                                End Select
                            End If
                        End If
                    End With
                Next
            End If
        End Sub
        ''' <summary>
        ''' Returns True when some key uses the number directly in Abbr mode, or through a group
        ''' whose AbbrNoList contains it. Groups missing from objGroupAbbrCollection are skipped.
        ''' Any exception during the scan ends it and is treated as a link, so a conversion failure
        ''' reads as "linked".
        ''' </summary>
        Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, ByVal strAbbrNo As String, ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection) As Boolean
            ' rtn stays False when strAbbrNo is not numeric, so such input is reported as not
            ' linked without any scan.
            Dim rtn As Boolean = False
            Try
                If IsNumeric(strAbbrNo) Then
                    Try
                        Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
                        Dim objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
                        For Each objProgramKey In objProgramKeyCollection
                            With objProgramKey
                                If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.Abbr Then
                                    ' Direct use: an Abbr-mode key whose AbbrNo equals the number
                                    ' after CInt on both sides ends the whole scan, because this
                                    ' Exit For leaves the For Each itself.
                                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                        rtn = True ' ASCII='Found Abbr Data by AbbrNo'...
                                        Exit For
                                    End If
                                ElseIf .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr Then
                                    objGroupAbbr = Nothing
                                    ' For GroupAbbr keys the group record is looked up by the
                                    ' key's GroupAbbrNo in objGroupAbbrCollection, and its member
                                    ' list is searched for the number.
                                    objGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, _
                                                                                 CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                                    If Not objGroupAbbr Is Nothing Then
                                        Dim intCount As Integer
                                        ' AbbrNoList is read from the last index down to 0; the
                                        ' direction only decides which match stops the loop, not
                                        ' the result.
                                        For intCount = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                            If CInt(objGroupAbbr.AbbrNoList(intCount)) = CInt(strAbbrNo) Then
                                                rtn = True
                                                ' This Exit For leaves only the inner index loop, so
                                                ' rtn is tested right after it to leave the outer
                                                ' For Each as well.
                                                Exit For
                                            End If
                                        Next
                                        If rtn = True Then Exit For
                                    End If
                                End If
                            End With
                        Next
                    Catch ex As Exception
                        rtn = True
                    End Try
                End If
            Finally
            End Try
            Return rtn
        End Function
        ''' <summary>
        ''' Same reset as RemoveAbbrData, for GroupAbbr-mode keys whose GroupAbbrNo matches
        ''' strGroupAbbrNo after CInt on both sides. Each match is reset with SetDefault(False) and
        ''' marked OnError; keys that reach the group's members through Abbr mode are not touched,
        ''' and non-numeric input changes nothing.
        ''' </summary>
        Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, ByVal strGroupAbbrNo As String)
            Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
            If IsNumeric(strGroupAbbrNo) Then
                For Each objProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr Then
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                Dim sf As Common.CEnumDefine.EEditFlag = .EditFlag
                                ' SetDefault(False) runs before EditFlag is written, so OnError is
                                ' the flag that remains in either branch below.
                                .SetDefault(False)
                                Select Case sf
                                    Case Common.CEnumDefine.EEditFlag.Modified
                                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                                    Case Else
                                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                                End Select
                            End If
                        End If
                    End With
                Next
            End If
        End Sub
        ''' <summary>
        ''' Returns True when any AbbrGroup key uses the group number. An exception ends the scan
        ''' and is treated as a link, as in IsFoundLinkAbbrData.
        ''' </summary>
        Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
            ' Non-numeric input returns False without scanning. Matching uses CInt on both
            ' numbers, so "03" and "3" count as the same group.
            Dim rtn As Boolean = False
            Try
                If IsNumeric(strGroupAbbrNo) Then
                    Try
                        Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
                        For Each objProgramKey In objProgramKeyCollection
                            With objProgramKey
                                If .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr Then
                                    If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                        rtn = True
                                        ' Leaves the For Each at the first match; later keys are
                                        ' not examined.
                                        Exit For
                                    End If
                                End If
                            End With
                        Next
                    Catch ex As Exception
                        rtn = True
                    End Try
                End If
            Finally
            End Try
            Return rtn
        End Function
        ''' <summary>
        ''' Resolution choices for a key: four fax resolutions for the Fax send group, four square
        ''' dpi settings for Scan, and an empty list for any other group. The first argument of each
        ''' item is the stored value and the second the localized label.
        ''' </summary>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) _
                        As ArrayList
            Dim objList As New ArrayList
            Select Case objProgramKey.WhatIsMySendGroup
                Case Common.CEnumDefine.SendGroupType.Fax
                    With objList
                        .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal", "", "")))
                        .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine", "", "")))
                        .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine", "", "")))
                        .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine", "", "")))
                    End With
                Case Common.CEnumDefine.SendGroupType.Scan
                    With objList
                        .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200", "", "")))
                        .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300", "", "")))
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400", "", "")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600", "", "")))
                    End With
            End Select
            Return objList
        End Function
        ''' <summary>
        ''' File-format choices depend on send group, send mode and target model. For Fax, SipFax
        ''' and IPAddressFax give only Pdf on a monochrome target, only Tiff on a color target and
        ''' nothing for any other target; Ifax gives only Tiff; other fax modes give Pdf and Tiff.
        ''' Scan gives Pdf, CompactPdf, Jpeg and Tiff, and other groups get an empty list.
        ''' </summary>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList
            Select Case objProgramKey.WhatIsMySendGroup
                Case Common.CEnumDefine.SendGroupType.Fax
                    With objList
                        Select Case objProgramKey.WhatIsMySendMode
                            Case Common.CEnumDefine.SendModeType.SipFax, Common.CEnumDefine.SendModeType.IPAddressFax
                                Select Case objProgramKey.WhatIsMyTargetModel
                                    Case Common.CEnumDefine.TargetModelType.Monochrome
                                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                                    Case Common.CEnumDefine.TargetModelType.Color
                                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                                End Select
                            Case Common.CEnumDefine.SendModeType.Ifax
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                            Case Else
                                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                        End Select
                    End With
                Case Common.CEnumDefine.SendGroupType.Scan
                    With objList
                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                        .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf", "", "")))
                        .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg", "", "")))
                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                    End With
            End Select
            Return objList
        End Function
        ''' <summary>
        ''' Scan keys get eight original-image types; every other group gets the first four of them,
        ''' Text, TextPhoto, Photo and LowContrastOriginal, in the same order.
        ''' </summary>
        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList
            With objList
                If objProgramKey.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text", "", "")))
                    .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                    .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo", "", "")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                    .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))
                    .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))
                    .Add(New CComboBoxListItem("Map", CResource.GetResource("OriginalImage_Map", "", "")))
                    .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
                Else
                    .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text", "", "")))
                    .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                    .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo", "", "")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                End If
            End With
            Return objList
        End Function
        ''' <summary>
        ''' FullColor and Grayscale are always offered; Black is appended only for the Scan send
        ''' group.
        ''' </summary>
        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor", "", "")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale", "", "")))
                If objProgramKey.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black", "", "")))
                End If
            End With
            Return objList
        End Function
        ' 31777: Density and BackDensity and ColorGroundRemoval
        Public Shared Function GetDensityItemList() As ArrayList
            ' Nine density steps from darkest to lightest with values 9, 6, 4, 2, 0, -2, -4, -6,
            ' -9. The value strings are what gets stored and the gaps between them are uneven, so
            ' a stored value outside this set has no matching item.
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("9", CResource.GetResource("Density_D4", "", "")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Density_D3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("Density_D2", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("Density_D1", "", "")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Density_N", "", "")))
                .Add(New CComboBoxListItem("-2", CResource.GetResource("Density_L1", "", "")))
                .Add(New CComboBoxListItem("-4", CResource.GetResource("Density_L2", "", "")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Density_L3", "", "")))
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Density_L4", "", "")))
            End With
            Return objList
        End Function
        ' 31777: Density and BackDensity and ColorGroundRemoval
        Public Shared Function GetBackDensityItemList() As ArrayList
            ' Nine background-density values from -2 up to 6 in steps of 1, with 0 on the N label.
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2", "", "")))
                .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1", "", "")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N", "", "")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4", "", "")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("BackDensity_L5", "", "")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("BackDensity_L6", "", "")))
            End With
            Return objList
        End Function
        ' 31777: Density and BackDensity and ColorGroundRemoval
        Public Shared Function GetColorGroundRemovalItemList() As ArrayList
            ' Nine values from -4 to 4 in steps of 1; the labels reuse the BackDensity resource
            ' keys, and the D4 and D3 keys are requested only in this list.
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("-4", CResource.GetResource("BackDensity_D4", "", "")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("BackDensity_D3", "", "")))
                .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2", "", "")))
                .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1", "", "")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N", "", "")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Nineteen brightness values from -9 to 9; each resource key names the sign and size, M
        ''' for negative and P for positive.
        ''' </summary>
        Public Shared Function GetBrightnessItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Brightness_M9", "", "")))
                .Add(New CComboBoxListItem("-8", CResource.GetResource("Brightness_M8", "", "")))
                .Add(New CComboBoxListItem("-7", CResource.GetResource("Brightness_M7", "", "")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Brightness_M6", "", "")))
                .Add(New CComboBoxListItem("-5", CResource.GetResource("Brightness_M5", "", "")))
                .Add(New CComboBoxListItem("-4", CResource.GetResource("Brightness_M4", "", "")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("Brightness_M3", "", "")))
                .Add(New CComboBoxListItem("-2", CResource.GetResource("Brightness_M2", "", "")))
                .Add(New CComboBoxListItem("-1", CResource.GetResource("Brightness_M1", "", "")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Brightness_0", "", "")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("Brightness_P1", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("Brightness_P2", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("Brightness_P3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("Brightness_P4", "", "")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("Brightness_P5", "", "")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Brightness_P6", "", "")))
                .Add(New CComboBoxListItem("7", CResource.GetResource("Brightness_P7", "", "")))
                .Add(New CComboBoxListItem("8", CResource.GetResource("Brightness_P8", "", "")))
                .Add(New CComboBoxListItem("9", CResource.GetResource("Brightness_P9", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Seven sharpness values in steps of 3 from -9 to 9; the labels count steps, so value -9
        ''' shows Sharpness_M3 and 9 shows Sharpness_P3.
        ''' </summary>
        Public Shared Function GetSharpnessItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Sharpness_M3", "", "")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Sharpness_M2", "", "")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("Sharpness_M1", "", "")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Sharpness_0", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("Sharpness_P1", "", "")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Sharpness_P2", "", "")))
                .Add(New CComboBoxListItem("9", CResource.GetResource("Sharpness_P3", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Only Level1 and Level3 are offered, with no Level2 item.
        ''' </summary>
        Public Shared Function GetEncipherLevelItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Level1", CResource.GetResource("EncipherLevel_Level1", "", "")))
                .Add(New CComboBoxListItem("Level3", CResource.GetResource("EncipherLevel_Level3", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Four permission types whose values run Type1, Type2, Type3 and Type5.
        ''' </summary>
        Public Shared Function GetPermitChangeLevelItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Type1", CResource.GetResource("PermitChangeLevel_Type1", "", "")))
                .Add(New CComboBoxListItem("Type2", CResource.GetResource("PermitChangeLevel_Type2", "", "")))
                .Add(New CComboBoxListItem("Type3", CResource.GetResource("PermitChangeLevel_Type3", "", "")))
                .Add(New CComboBoxListItem("Type5", CResource.GetResource("PermitChangeLevel_Type5", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Date formats are listed in the order 1, 4, 2, 5, 3, and that is the order they appear in
        ''' the combo box; an item's index is not its number, for example index 1 holds Date4.
        ''' </summary>
        Public Shared Function GetDateStampComDateTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Date1", CResource.GetResource("DateStampComDateType1", "", "")))
                .Add(New CComboBoxListItem("Date4", CResource.GetResource("DateStampComDateType4", "", "")))
                .Add(New CComboBoxListItem("Date2", CResource.GetResource("DateStampComDateType2", "", "")))
                .Add(New CComboBoxListItem("Date5", CResource.GetResource("DateStampComDateType5", "", "")))
                .Add(New CComboBoxListItem("Date3", CResource.GetResource("DateStampComDateType3", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Off comes first, then the two time formats.
        ''' </summary>
        Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Off", CResource.GetResource("DateStampComTimeTypeOff", "", "")))
                .Add(New CComboBoxListItem("Time1", CResource.GetResource("DateStampComTimeType1", "", "")))
                .Add(New CComboBoxListItem("Time2", CResource.GetResource("DateStampComTimeType2", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Two choices whose values are CStr(False) and CStr(True), so the stored value is the
        ''' Boolean's string form, "False" or "True", not a code name.
        ''' </summary>
        Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                ' 31777: Stamp On only first page
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampOnly1stPage_False", "", "")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("DateStampOnly1stPage_True", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Seven stamp colors in the fixed order Black, Red, Blue, Green, Yellow, Cyan, Magenta.
        ''' </summary>
        Public Shared Function GetDateStampComColorTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Black", CResource.GetResource("DateStampComColorBlack", "", "")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("DateStampComColorRed", "", "")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("DateStampComColorBlue", "", "")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("DateStampComColorGreen", "", "")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("DateStampComColorYellow", "", "")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("DateStampComColorCyan", "", "")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("DateStampComColorMagenta", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Four character sizes from 8 to 14 point.
        ''' </summary>
        Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("DateStampComCharacterSizePoint8", "", "")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("DateStampComCharacterSizePoint10", "", "")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("DateStampComCharacterSizePoint12", "", "")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("DateStampComCharacterSizePoint14", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' The values are Serif and SunSerif in both branches; only the labels change, using the
        ''' _Japan resource keys when MarketArea is exactly "Japan" and the _Abroad keys for any
        ''' other text. The labels come from the PageStamp resource keys. Equals is called on
        ''' MarketArea, so it must not be Nothing.
        ''' </summary>
        Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objList As New ArrayList
            If MarketArea.Equals("Japan") Then
                With objList
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
                End With
            Else
                With objList
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
                End With
            End If
            Return objList
        End Function
        ''' <summary>
        ''' Nine positions row by row, from top-left to bottom-right.
        ''' </summary>
        Public Shared Function GetDateStampPositionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("DateStampComPositionLeftTop", "", "")))
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("DateStampComPositionCenterTop", "", "")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("DateStampComPositionRightTop", "", "")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("DateStampComPositionLeftCenter", "", "")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("DateStampComPositionCenterCenter", "", "")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("DateStampComPositionRightCenter", "", "")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("DateStampComPositionLeftBottom", "", "")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("DateStampComPositionCenterBottom", "", "")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("DateStampComPositionRightBottom", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' The none choice stores CStr(False), "False", while the other two store Left and Right.
        ''' </summary>
        Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("DateStampComHorizontalDirectionLeft", "", "")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("DateStampComHorizontalDirectionRight", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' As in the horizontal list, none is stored as "False"; the other values are Top and
        ''' Bottom.
        ''' </summary>
        Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("DateStampComVerticalDirectionTop", "", "")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Value "False" carries the PageStampStartPage label and "True" the PageStampStartChapter
        ''' label.
        ''' </summary>
        Public Shared Function GetPageStampStartPrintItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampStartPage", "", "")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("PageStampStartChapter", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Page-number formats in the order 1, 4, 2, 5, 3, the same arrangement as the date-stamp
        ''' formats, so index and number differ here too.
        ''' </summary>
        Public Shared Function GetPageStampTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Page1", CResource.GetResource("PageStampComDatePage1", "", "")))
                .Add(New CComboBoxListItem("Page4", CResource.GetResource("PageStampComDatePage4", "", "")))
                .Add(New CComboBoxListItem("Page2", CResource.GetResource("PageStampComDatePage2", "", "")))
                .Add(New CComboBoxListItem("Page5", CResource.GetResource("PageStampComDatePage5", "", "")))
                .Add(New CComboBoxListItem("Page3", CResource.GetResource("PageStampComDatePage3", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Three cover choices with values On, FrontOff and None.
        ''' </summary>
        Public Shared Function GetPageStampCoverItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCoverOn", "", "")))
                .Add(New CComboBoxListItem("FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff", "", "")))
                .Add(New CComboBoxListItem("None", CResource.GetResource("PageStampComStampCoverNone", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Copy-insert choices On, Off and Skip.
        ''' </summary>
        Public Shared Function GetPageStampCopyInsertItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCopyInsertOn", "", "")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("PageStampComStampCopyInsertOff", "", "")))
                .Add(New CComboBoxListItem("Skip", CResource.GetResource("PageStampComStampCopyInsertSkip", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' The same seven colors as the date-stamp list, labeled from PageStamp resource keys.
        ''' </summary>
        Public Shared Function GetPageStampComColorTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Black", CResource.GetResource("PageStampComColorBlack", "", "")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("PageStampComColorRed", "", "")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("PageStampComColorBlue", "", "")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("PageStampComColorGreen", "", "")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("PageStampComColorYellow", "", "")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("PageStampComColorCyan", "", "")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("PageStampComColorMagenta", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' The same four point sizes as the date-stamp list, with PageStamp labels.
        ''' </summary>
        Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("PageStampComCharacterSizePoint8", "", "")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("PageStampComCharacterSizePoint10", "", "")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("PageStampComCharacterSizePoint12", "", "")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("PageStampComCharacterSizePoint14", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Same values and resource keys as GetDateStampCharacterTypeItemList: Serif and SunSerif,
        ''' with _Japan labels only when MarketArea equals "Japan" exactly, and MarketArea must not
        ''' be Nothing.
        ''' </summary>
        Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
            Dim objList As New ArrayList
            If MarketArea.Equals("Japan") Then
                With objList
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
                End With
            Else
                With objList
                    .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                    .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
                End With
            End If
            Return objList
        End Function
        ''' <summary>
        ''' Nine positions row by row, with PageStamp labels.
        ''' </summary>
        Public Shared Function GetPageStampPositionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("PageStampComPositionLeftTop", "", "")))
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("PageStampComPositionCenterTop", "", "")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("PageStampComPositionRightTop", "", "")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("PageStampComPositionLeftCenter", "", "")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("PageStampComPositionCenterCenter", "", "")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("PageStampComPositionRightCenter", "", "")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("PageStampComPositionLeftBottom", "", "")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("PageStampComPositionCenterBottom", "", "")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("PageStampComPositionRightBottom", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' None is stored as "False", next to Left and Right.
        ''' </summary>
        Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("PageStampComHorizontalDirectionLeft", "", "")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("PageStampComHorizontalDirectionRight", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' None is stored as "False", next to Top and Bottom.
        ''' </summary>
        Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("PageStampComVerticalDirectionTop", "", "")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Eight fixed stamp types, Stamp1 through Stamp8, in number order.
        ''' </summary>
        Public Shared Function GetStampTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Stamp1", CResource.GetResource("StampComStampTypeStamp1", "", "")))
                .Add(New CComboBoxListItem("Stamp2", CResource.GetResource("StampComStampTypeStamp2", "", "")))
                .Add(New CComboBoxListItem("Stamp3", CResource.GetResource("StampComStampTypeStamp3", "", "")))
                .Add(New CComboBoxListItem("Stamp4", CResource.GetResource("StampComStampTypeStamp4", "", "")))
                .Add(New CComboBoxListItem("Stamp5", CResource.GetResource("StampComStampTypeStamp5", "", "")))
                .Add(New CComboBoxListItem("Stamp6", CResource.GetResource("StampComStampTypeStamp6", "", "")))
                .Add(New CComboBoxListItem("Stamp7", CResource.GetResource("StampComStampTypeStamp7", "", "")))
                .Add(New CComboBoxListItem("Stamp8", CResource.GetResource("StampComStampTypeStamp8", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' The same seven colors as the other stamp lists, with Stamp labels.
        ''' </summary>
        Public Shared Function GetStampComColorTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Black", CResource.GetResource("StampComColorBlack", "", "")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("StampComColorRed", "", "")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("StampComColorBlue", "", "")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("StampComColorGreen", "", "")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("StampComColorYellow", "", "")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("StampComColorCyan", "", "")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("StampComColorMagenta", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Values are CStr(False) then CStr(True), as in the date-stamp first-page list.
        ''' </summary>
        Public Shared Function GetStampOnly1stPageItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampOnly1stPage_False", "", "")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("StampOnly1stPage_True", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Only two sizes, Large and Small, unlike the point sizes of the date and page stamps.
        ''' </summary>
        Public Shared Function GetStampCharacterSizeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Large", CResource.GetResource("StampComCharacterSizeLarge", "", "")))
                .Add(New CComboBoxListItem("Small", CResource.GetResource("StampComCharacterSizeSmall", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Nine positions row by row, with Stamp labels.
        ''' </summary>
        Public Shared Function GetStampPositionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("StampComPositionLeftTop", "", "")))
                .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("StampComPositionCenterTop", "", "")))
                .Add(New CComboBoxListItem("RightTop", CResource.GetResource("StampComPositionRightTop", "", "")))
                .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("StampComPositionLeftCenter", "", "")))
                .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("StampComPositionCenterCenter", "", "")))
                .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("StampComPositionRightCenter", "", "")))
                .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("StampComPositionLeftBottom", "", "")))
                .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("StampComPositionCenterBottom", "", "")))
                .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("StampComPositionRightBottom", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' None is stored as "False", next to Left and Right.
        ''' </summary>
        Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComHorizontalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("StampComHorizontalDirectionLeft", "", "")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("StampComHorizontalDirectionRight", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' None is stored as "False", next to Top and Bottom.
        ''' </summary>
        Public Shared Function GetStampVerticalDirectionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComVerticalDirectionNone", "", "")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("StampComVerticalDirectionTop", "", "")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("StampComHorizontalDirectionBottom", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' FixedStamp is always the first choice; UserStamp is added only when IsEntriedUserStamp
        ''' is True, so with no user stamp the list has a single item.
        ''' </summary>
        Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp", "", "")))
                If IsEntriedUserStamp = True Then
                    .Add(New CComboBoxListItem("UserStamp", CResource.GetResource("StampTypeSelectUserStamp", "", "")))
                End If
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Lists the registered file stamps whose Entry text is "true" in any letter case, with
        ''' DownloadFileID as the value and a label of the ID, a spaced bar, then the name. Example:
        ''' ID "12" named "Logo" is shown as "12 | Logo". Entries with any other Entry text are left
        ''' out, so an empty list means no entered stamp.
        ''' </summary>
        Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV42.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList
            Dim objList As New ArrayList
            Dim intCount As Integer
            For intCount = 0 To objFileListStamp.RegistFileStampList.Count - 1
                ' Both sides are lowered, so "True", "TRUE" and "true" all match while "1" does
                ' not; ChkEntryUserStamp uses CBool instead, which also reads a numeric string
                ' such as "1" as True.
                If objFileListStamp.RegistFileStampList(intCount).Entry.ToLower = CStr(True).ToLower Then
                    With objList
                        Dim strvalue As String = objFileListStamp.RegistFileStampList(intCount).DownloadFileID _
                                    & " | " & objFileListStamp.RegistFileStampList(intCount).Name
                        .Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList(intCount).DownloadFileID, strvalue))
                    End With
                End If
            Next
            Return objList
        End Function
        ''' <summary>
        ''' Three special-original choices, the same for every key.
        ''' </summary>
        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("MixedOrigin", CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")))
                .Add(New CComboBoxListItem("ZFold", CResource.GetResource("SpacialOrigin_Zfold", "", "")))
                .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))
            End With
            Return objList
        End Function
        'Add Start 32161 20110923 Support Mosel
        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            ' Five resolutions, the four square dpi settings plus Dpi200x100, all with _Mosel
            ' labels; unlike GetResolutionItemList the list does not depend on the send group.
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi200x100", CResource.GetResource("ScanType_Dpi_200_100_Mosel", "", "")))
            End With
            Return objList

        End Function
        ''' <summary>
        ''' Seven original-image types, the Scan list of GetOriginalImageItemList without Map,
        ''' offered for every send group.
        ''' </summary>
        Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text", "", "")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo", "", "")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
            End With
            Return objList

        End Function
        ''' <summary>
        ''' All three color modes, Black included, whatever the send group.
        ''' </summary>
        Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor", "", "")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale", "", "")))
                .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black", "", "")))
            End With
            Return objList

        End Function
        ''' <summary>
        ''' Pdf, CompactPdf, Jpeg, Tiff and Xps are always offered; CompactXps is appended last only
        ''' when isCompactXPS is True.
        ''' </summary>
        Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean) As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf", "", "")))
                .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg", "", "")))
                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps", "", "")))
                If isCompactXPS Then .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps", "", "")))
            End With
            Return objList

        End Function
        ''' <summary>
        ''' Two PDF merge types, Image and Character.
        ''' </summary>
        Public Shared Function GetPdfMergeTypeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("Image", CResource.GetResource("PdfMergeType_Image", "", "")))
                .Add(New CComboBoxListItem("Character", CResource.GetResource("PdfMergeType_Character", "", "")))
            End With
            Return objList

        End Function

        'Add End 32161 20110923 Support Mosel
        ' Add 20091002 83p1 Support flscap
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice, ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) As ArrayList
            ' Paper sizes for a device: fourteen sizes common to all, then at most one Fls size
            ' chosen by WhatIsMyFoolsCap, then extra sizes for the market area, three for Japan,
            ' three for North America, four for Europe and none elsewhere. Example: a Japan device
            ' with Fls2 gets 14 + 1 + 3 = 18 items.
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("A3", CResource.GetResource("SizeCode_A3", "", "")))
                .Add(New CComboBoxListItem("B4", CResource.GetResource("SizeCode_B4", "", "")))
                .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4", "", "")))
                .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5", "", "")))
                .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5", "", "")))
                .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6", "", "")))
                .Add(New CComboBoxListItem("A6", CResource.GetResource("SizeCode_A6", "", "")))
                .Add(New CComboBoxListItem("In11x17", CResource.GetResource("SizeCode_In11x17", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14", "", "")))
                .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11", "", "")))
                '/* ------------------------------------------------------- */
                '/*  P006 (In7-1/4x10-1/2 is Supported in all target model) */
                '/* ------------------------------------------------------- */
                .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))
                .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))
                .Add(New CComboBoxListItem("8K_3", CResource.GetResource("SizeCode_8K_3", "", "")))
                .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3", "", "")))

                ' Modify Start 20091002 83p1 Support flscap
                Select Case objDeviceInfo.WhatIsMyFoolsCap()
                    Case Common.CEnumDefine.FoolsCapType.Fls1
                        .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1", "", ""))) ''P003
                    Case Common.CEnumDefine.FoolsCapType.Fls2
                        .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2", "", "")))
                    Case Common.CEnumDefine.FoolsCapType.Fls3
                        .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3", "", "")))
                    Case Common.CEnumDefine.FoolsCapType.Fls4
                        .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4", "", "")))
                    Case Common.CEnumDefine.FoolsCapType.Fls5
                        .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5", "", "")))
                    Case Common.CEnumDefine.FoolsCapType.Fls6
                        .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6", "", "")))
                    Case Common.CEnumDefine.FoolsCapType.None
                        ' No add
                End Select
                ' Modify End 20091002 83p1 Support flscap

                Select Case objDeviceInfo.WhatIsMyMarketArea()
                    Case Common.CEnumDefine.MarketAreaType.Japan
                        .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard", "", "")))
                        .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE", "", "")))
                        .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL", "", "")))
                    Case Common.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6", "", "")))
                        .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5", "", "")))
                        .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325", "", "")))
                    Case Common.CEnumDefine.MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6", "", "")))
                        .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13", "", "")))
                        .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15", "", "")))
                        .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18", "", "")))
                End Select
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Builds the searchable-PDF language choices from the device's list, keeping its order. An
        ''' empty list yields one item with empty value and label, so the combo box still has an
        ''' entry. A code not among the 31 cases below is skipped, so a non-empty input whose codes
        ''' are all unknown gives an empty list.
        ''' </summary>
        Public Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection) As ArrayList
            Dim objList As New ArrayList
            With objList
                If SearchablePdfLanguageList.Count < 1 Then
                    .Add(New CComboBoxListItem("", ""))
                Else
                    For Each MyParam As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage In SearchablePdfLanguageList
                        ' Each known code is stored unchanged as the item value, and its label key
                        ' is Language_ followed by the same code.
                        Select Case MyParam.Language
                            Case "Ja"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Ja", "", "")))
                            Case "En"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_En", "", "")))
                            Case "Fr"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Fr", "", "")))
                            Case "It"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_It", "", "")))
                            Case "De"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_De", "", "")))
                            Case "Es"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Es", "", "")))
                            Case "Zh_Cn"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Zh_Cn", "", "")))
                            Case "Zh_Tw"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Zh_Tw", "", "")))
                            Case "Ko"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Ko", "", "")))
                            Case "Nl"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Nl", "", "")))
                            Case "Da"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Da", "", "")))
                            Case "No"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_No", "", "")))
                            Case "Sv"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Sv", "", "")))
                            Case "Fi"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Fi", "", "")))
                            Case "Pt"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Pt", "", "")))
                            Case "Tr"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Tr", "", "")))
                            Case "El"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_El", "", "")))
                            Case "Cs"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Cs", "", "")))
                            Case "Pl"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Pl", "", "")))
                            Case "Hu"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Hu", "", "")))
                            Case "Sk"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Sk", "", "")))
                            Case "Ru"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Ru", "", "")))
                            Case "Ca"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Ca", "", "")))
                            Case "Lt"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Lt", "", "")))
                            Case "Et"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Et", "", "")))
                            Case "Lv"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Lv", "", "")))
                            Case "Sl"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Sl", "", "")))
                            Case "Ro"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Ro", "", "")))
                            Case "Uk"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Uk", "", "")))
                            Case "Bg"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Bg", "", "")))
                            Case "Hr"
                                .Add(New CComboBoxListItem(MyParam.Language, CResource.GetResource("Language_Hr", "", "")))
                        End Select
                    Next
                End If
            End With
            Return objList
        End Function

        ' 31777: 2010/05/06　User Stamp Entry Check
        Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            ' Returns True when at least one registered stamp's Entry converts to True with CBool;
            ' an empty list gives False.
            Dim ReturnValue As Boolean = False
            Dim intCount As Integer
            For intCount = 0 To objFileListStamp.RegistFileStampList.Count - 1
                ' Once ReturnValue is True, Not ReturnValue is False and AndAlso skips CBool, so
                ' later entries are not converted and the Else branch keeps True. Example: Entry
                ' values "False", "True", "bad" give False, then True, and "bad" is never parsed.
                If Not ReturnValue AndAlso CBool(objFileListStamp.RegistFileStampList(intCount).Entry) = False Then
                    ReturnValue = ReturnValue Or 0
                Else
                    ' Or with an Integer goes through numeric conversion: False Or 1 is 1 and True
                    ' Or 1 is -1, and both become True when stored in the Boolean; in the other
                    ' branch ReturnValue is False and False Or 0 stays False.
                    ReturnValue = ReturnValue Or 1
                End If
            Next

            Return ReturnValue
        End Function

        ' 31777: 2010/04/22　Header/Footer Entry Check
        Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            ' Returns True when any header/footer stamp has Enable equal to "On"; the comparison
            ' is exact, so "on" does not count. An empty list gives False.
            Dim ReturnValue As Boolean = False
            Dim intCount As Integer
            For intCount = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                If objHeaderFooterStamp.HeaderFooterStampList(intCount).Enable = "On" Then
                    If Not ReturnValue Then
                    End If
                    ReturnValue = True
                Else
                    ' ReturnValue Or 0 keeps the current value, so a later disabled stamp cannot
                    ' clear a True found earlier.
                    ReturnValue = ReturnValue Or 0
                End If
            Next

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Builds the collection to paste from clipboard keys, keeping their order but dropping
        ''' keys whose send mode the target device cannot use. Ifax, SipFax, IPAddressFax and WebDAV
        ''' keys are kept only when the matching IsSupport check in objParameterInfo passes for
        ''' objMyDeviceInfo; keys of every other send mode are always kept. The returned collection
        ''' is new, and nothing is added to or removed from the clipboard collection.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection _
                                                , ByVal objMyDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice _
                                                , ByVal objParameterInfo As GUI.CParameterInfo _
                                                ) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection
            Dim objCopyProgramKeyCollection As _
                            New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection
            Dim objCopyProgramKey As Device.Address.CProgramKey
            Dim objProgramKey As Device.Address.CProgramKey
            For Each objProgramKey In objClipProgramKeyCollection
                ' Reset on each pass, so a key rejected by its support check leaves Nothing and is
                ' skipped below instead of adding the previous key's copy again.
                objCopyProgramKey = Nothing
                Dim objSupportFunction As DataObjectV42.Device.AdminSetting.DetailInfo.CSupportFunction
                objSupportFunction = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Select Case objProgramKey.WhatIsMySendMode
                    Case Common.CEnumDefine.SendModeType.Ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) = True Then
                            objCopyProgramKey = objProgramKey.Copy
                        End If
                    Case Common.CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) = True Then
                            objCopyProgramKey = objProgramKey.Copy
                        End If
                    Case Common.CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) = True Then
                            objCopyProgramKey = objProgramKey.Copy
                        End If
                    Case Common.CEnumDefine.SendModeType.WebDAV
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) = True Then
                            objCopyProgramKey = objProgramKey.Copy
                        End If
                    Case Else
                        objCopyProgramKey = objProgramKey.Copy
                End Select
                If objCopyProgramKey Is Nothing = False Then
                    objCopyProgramKeyCollection.Add(objCopyProgramKey.Copy)
                End If
                objSupportFunction = Nothing
            Next
            Return objCopyProgramKeyCollection
        End Function
        ''' <summary>
        ''' ProgramKeyの初期表示を行なう。
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function CreateListColumns() As CListColumnCollection
            ' Five columns with widths 65, 40, 150, 55 and -2 for the address column, each built
            ' with its index from the SUBITEM constants and a localized heading.
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(CProgramKey.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(CProgramKey.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListColumn(CProgramKey.SUBITEM_NAME, CResource.GetResource("ListColumn_ProgramKeyName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListColumn(CProgramKey.SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New CListColumn(CProgramKey.SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function
        ''' <summary>
        ''' ListView.Clear removes both items and columns, so the view is empty before the columns
        ''' are added back in collection order, and any rows have to be loaded again after this
        ''' call.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            Dim objColumn As CListColumn
            With lstView
                .Clear()
                For Each objColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#Region "Delete ProgramKeyData"
        ''' <summary>
        ''' Prepares a collection of keys. Keys whose IsExist is False get the scan/fax defaults;
        ''' existing keys keep their settings, but an empty or zero original-size dimension becomes
        ''' 30 and an empty or zero zoom factor becomes 1. Every key, existing or not, then has an
        ''' FTP port of "0" set to 21 and a WebDav port of "0" set to 80.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As DataObjectV42.Device.Address.CProgramKeyCollection)
            Dim objProgramKey As DataObjectV42.Device.Address.CProgramKey

            For Each objProgramKey In objProgramKeyCollection
                If Not objProgramKey.IsExist Then
                    SetDefaultValue_ScanFax(objProgramKey)
                Else
                    With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                        ' Empty text is tested first because CDbl("") throws; non-empty text that
                        ' CDbl cannot parse still throws. Example: "0.0" and "" become "30", while
                        ' "12.5" is kept.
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

                    With objProgramKey.ScanConfiguration.Zoom.XYZoom
                        ' The same rule for the zoom factors with 1 as the replacement, so an
                        ' empty or zero zoom on either axis becomes "1".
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
                With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    ' Only the exact text "0" is replaced; an empty port or "00" is left as it is.
                    If .PortNo = "0" Then
                        .PortNo = "21"
                    End If
                End With
                With objProgramKey.SendConfiguration.AddressInfo.WebDavMode
                    If .PortNo = "0" Then
                        .PortNo = "80"
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Resets a key to defaults while keeping its name, send group, send mode and network-fax
        ''' model. These four are read before SetDefault(False) and written back after it, and then
        ''' the scan/fax and referral-licence defaults are applied.
        ''' </summary>
        Public Shared Sub SettingDefault(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey)
            Dim strName As String = objProgramKey.Name
            Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
            Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
            Dim model As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

            With objProgramKey
                .SetDefault(False)
                .Name = strName
                With .SendConfiguration
                    .SendGroup = strSendGroup
                    .AddressInfo.SendMode = strSendMode
                End With
                .FaxConfiguration.NetworkFaxMode.Model = model
            End With
            ' Runs after the saved values are written back, because it branches on the key's send
            ' mode and target model and would otherwise see whatever SetDefault left.
            SetDefaultValue_ScanFax(objProgramKey)
            SetDefaultValue_Reffer(objProgramKey)
        End Sub
        ''' <summary>
        ''' Resets the key's ReferLicence through its own SetDefault.
        ''' </summary>
        Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As Device.Address.CProgramKey)
            objProgramKey.ReferLicence.SetDefault()
        End Sub
        ''' <summary>
        ''' Replaces the key's whole ScanConfiguration with one taken from a fresh CProgramKey, so
        ''' every scan setting not set below takes the fresh object's default. The template sets
        ''' original image TextPrintedPhoto, original size 30 by 30, frame erase on, and file format
        ''' Pdf in every branch. For SipFax or IPAddressFax keys whose target model is not
        ''' Monochrome it also copies a color setting with auto off and mode Black into the key's
        ''' JobCommonConfiguration.
        ''' </summary>
        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As Device.Address.CProgramKey)
            Dim ObjDefaultValue As New Device.Address.CProgramKey
            With ObjDefaultValue
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                .ScanConfiguration.OriginalErase.IsFrameErase = True
                ' The branch is chosen from the key being reset, not from the template.
                Select Case objProgramKey.WhatIsMySendMode
                    Case Common.CEnumDefine.SendModeType.SipFax, Common.CEnumDefine.SendModeType.IPAddressFax
                        Select Case objProgramKey.WhatIsMyTargetModel
                            Case Common.CEnumDefine.TargetModelType.Monochrome
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                ''２．リファーのCA値設定
                                .ScanConfiguration.FileFormat = "Pdf"
                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy
                        End Select
                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select
                ' Only ScanConfiguration, and in the one branch above ColorInfo, is copied back;
                ' the template's other sections never reach the key.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy
            End With
        End Sub
        ''' <summary>
        ''' Clears a key slot: Registered, Appended, Modified and NotRegistered flags all become
        ''' OnError, any other flag stays as it is, and then the name is blanked and SettingDefault
        ''' resets the rest.
        ''' </summary>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey)
            With objProgramKey
                Select Case .EditFlag
                    Case Common.CEnumDefine.EEditFlag.Registered _
                        , Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                    Case Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                    Case Common.CEnumDefine.EEditFlag.NotRegistered _
                        , Common.CEnumDefine.EEditFlag.NotRegistered
                        .EditFlag = Common.CEnumDefine.EEditFlag.OnError
                End Select
                ' Cleared before SettingDefault, which saves the current name and writes it back,
                ' so the blank name is what survives the reset.
                .Name = ""
                Call SettingDefault(objProgramKey)
            End With
        End Sub

#End Region
#Region "OkCancelCheckFor SmimeRelayFor RearDocument Frame"
#End Region
#Region "OkCancelCheckFor SmimeRelayFor RearFax Frame"
#End Region
#Region "OkCancelCheckFor Ifax"
        ''' <summary>
        ''' Three Ifax compression choices, MMR, MR and MH.
        ''' </summary>
        Public Shared Function GetCompressionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Resolution_Mmr", "", "")))
                .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Resolution_Mr", "", "")))
                .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Resolution_Mh", "", "")))
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Ifax paper sizes with A-series labels for any device; the overload taking a CDevice
        ''' changes the labels by market area.
        ''' </summary>
        Public Shared Function GetPaperSizeItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3", "", "")))
                .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4", "", "")))
                .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4", "", "")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' The stored values are A3, B4 and A4 in every market; for North America only the labels
        ''' change, to Ledger, Legal and Letter, so the saved value does not depend on the region.
        ''' </summary>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As ArrayList
            Dim objList As New ArrayList
            With objList
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case Common.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger", "", "")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal", "", "")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter", "", "")))
                    Case Else
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3", "", "")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4", "", "")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4", "", "")))
                End Select
            End With
            Return objList
        End Function
        ''' <summary>
        ''' Overload without a key: the Ifax resolutions from 600_600 down to 200_100, whose values
        ''' use underscores, unlike the Dpi values of the key-based list.
        ''' </summary>
        Public Shared Function GetResolutionItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Compression_600_600", "", "")))
                .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Compression_400_400", "", "")))
                .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Compression_200_200", "", "")))
                .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Compression_200_100", "", "")))
            End With
            Return objList
        End Function
#End Region


    End Class
End Namespace
