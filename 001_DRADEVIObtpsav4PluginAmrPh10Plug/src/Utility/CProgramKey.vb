' Shared helpers for a list of program keys: validating one key or a whole imported collection,
' counting entries, resetting keys to defaults, and changing edit flags when keys are deleted or
' when Abbr or GroupAbbr numbers they point at are removed. Validator is the core check.
' ImportDataValidator runs it over a collection and marks failures OnError, and DataCount then
' tallies keys by EditFlag. Most other methods build a new ArrayList of CComboBoxListItem pairs
' for the editing screens: a fixed setting string plus a CResource label, some narrowed by the
' key's send group, send mode or target model, or by the device's market area. SettingDefault and
' DeleteProgramKey share one reset order: save a few fields, call SetDefault(False), write them
' back, then apply scan/fax and ReferLicence defaults. The class keeps no state of its own; the
' only outside state it writes is the Validater error fields set by Validator.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater

Namespace Utility
''' <summary>
''' Shares its name with the data type Address.CProgramKey, so inside this class every parameter of
''' that type carries the Address qualifier, and an unqualified CProgramKey means this class.
''' </summary>
Public Class CProgramKey
    ''' <summary>
    ''' Numeric send-group codes: 0 all, 1 scan, 2 fax. The methods here branch on
    ''' CEnumDefine.SendGroupType, as returned by WhatIsMySendGroup, and not on this enum.
    ''' </summary>
    Public Enum SendGroupType As Integer
        All = 0
        Scan = 1
        Fax = 2
    End Enum
    ''' <summary>
    ''' Subitem (column) indexes for the program-key list view. CreateListColumns adds its columns
    ''' in this same 0 to 4 order, so a changed value must keep each index and its column position
    ''' in step.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4

    ''' <summary>
    ''' Returns True when the key passes every check. Otherwise it returns False, and
    ''' strErrorResource holds a resource key for the message. Checks run in a fixed order: the
    ''' required-number check, then the color-model scan check (only when blnDoSendTypeNoneCheck is
    ''' set), then the send-mode checks, then the S/MIME expiry check. Only the first two return at
    ''' once; the later ones just set strErrorResource. When an S/MIME certificate is present,
    ''' devDate must be text that CDate can parse.
    ''' </summary>
    Public Shared Function Validator(ByVal objProgramKey As Address.CProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean, ByVal devDate As String, Optional ByVal IsPrefixSuffix As Boolean = False) As Boolean
        ' Cleared first because ImportDataValidator reuses one variable across calls, so each
        ' result depends only on the key passed in.
        strErrorResource = ""
        If strErrorResource = "" Then
            ' ErrorItem_ABBR and ErrorStatus are assigned on Validater before each failing path.
            ' After a False result they name the item and the kind of error. Here they are primed
            ' for the required-number check before Execute runs.
            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
            If Validater.Execute(objProgramKey, IsPrefixSuffix) = False Then
                ' Only the first entry of ErrorLists becomes a resource key, so when Execute
                ' reports several problems the caller sees just the first.
                With DirectCast(Validater.ErrorLists(0), ErrorListItem)
                    strErrorResource = CValidateError.ToResource(.ErrorStatus, .ErrorFormatPatternValue)
                End With
            End If

            ' A key that fails the required check returns at once, and none of the send-mode or
            ' S/MIME checks below run on it.
            If strErrorResource <> "" Then
                Return False
            End If
        End If

        ' This check and the None check below run only when blnDoSendTypeNoneCheck is True.
        ' ImportDataValidator passes False, so imported keys skip both.
        If blnDoSendTypeNoneCheck Then
            ' A Color target model needs scan settings enabled whatever the send mode. Failing
            ' that returns at once with Error_ModelTypeColor.
            If objProgramKey.WhatIsMyTargetModel() = CEnumDefine.TargetModelType.Color Then
                If objProgramKey.IsEnableScanSetting = False Then
                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                    Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                    strErrorResource = "Error_ModelTypeColor"
                    Return False
                End If
            End If
        End If

        ' The switch adds checks only for Box and None; every other send mode goes straight on to
        ' the Email-only S/MIME test.
        Select Case objProgramKey.WhatIsMySendMode()
            Case CEnumDefine.SendModeType.Box
                ' An empty strUseBoxID skips the box check, so a Box key is accepted here without
                ' one. strErrorResource is handed to CheckNeccesaryBox, and from here on the
                ' result depends only on whether that string is empty.
                If strUseBoxID <> "" Then
                    CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                End If

            Case CEnumDefine.SendModeType.None
                If blnDoSendTypeNoneCheck = True Then
                    ' A None key is rejected only when both communication and scan settings are
                    ' disabled; with either one enabled it passes. The VB And evaluates both
                    ' properties. This check does not return early, but the final string test
                    ' turns the set resource key into False.
                    If objProgramKey.IsEnableCommunicationSetting = False And objProgramKey.IsEnableScanSetting = False Then
                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_NoneSendMode"
                    End If
                End If
        End Select

        ' The S/MIME expiry check runs only when no earlier check has set an error and the send
        ' mode is Email.
        If strErrorResource = "" _
        AndAlso objProgramKey.WhatIsMySendMode() = DataObjectV41.Device.Common.CEnumDefine.SendModeType.Email Then
            With objProgramKey.SendConfiguration.AddressInfo
                ' Only the exact string "Exist" triggers the certificate check; any other
                ' SmimeData value skips it.
                If .SmimeData = "Exist" Then
                    ' The certificate is built outside the Try, so CertData that cannot be read as
                    ' a certificate throws out of Validator. The Finally only drops the reference
                    ' and catches nothing.
                    Dim cert As New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                    Try
                        ' GetExpirationDateString gives the expiry as local-time text, and CDate
                        ' parses both sides with the current culture. The key fails only when the
                        ' expiry is strictly earlier than devDate. A certificate that expired the
                        ' day before devDate fails, while one expiring later on the same day as a
                        ' date-only devDate passes, because devDate then parses to midnight.
                        If CDate(cert.GetExpirationDateString()) < CDate(devDate) Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                            strErrorResource = "Error_SMime_File"
                        End If
                    Finally
                        cert = Nothing
                    End Try
                End If
            End With
        End If

        ' The result is decided by the string alone, so any check that set a resource key,
        ' including the non-returning None and S/MIME checks, yields False.
        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Marks each entered key that fails Validator as OnError. Keys that pass keep their current
    ''' EditFlag, so an OnError flag left from an earlier run is not cleared here. Validation runs
    ''' with blnDoSendTypeNoneCheck False, so imported keys skip the color-model and None-mode
    ''' checks.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
        Dim strErrorResource As String = ""
        For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
            With objProgramKey

                ' Keys for which IsEntry is False are neither validated nor flagged.
                If .IsEntry() = True Then
                    If Validator(objProgramKey, strErrorResource, sUseBoxID, False, devDate, IsPrefixSuffix) = False Then
                        .EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Counts Registered, Appended and Modified keys as entries. Every other key is counted as
    ''' empty, whatever its flag, by subtracting the entry count from the collection size. For 10
    ''' keys with 3 Registered, 1 Appended and 2 OnError, intEntryCount is 4 and intEmptyCount is 6.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
            ' There is no Case Else, so OnError, Deleted, NotRegistered and any other flag add
            ' nothing to intEntryCount.
            Select Case objProgramKey.EditFlag
                Case CEnumDefine.EEditFlag.Registered
                    intEntryCount += 1
                Case CEnumDefine.EEditFlag.Appended
                    intEntryCount += 1
                Case CEnumDefine.EEditFlag.Modified
                    intEntryCount += 1
            End Select
        Next

        intEmptyCount = objProgramKeyCollection.Count - intEntryCount
    End Sub

    ''' <summary>
    ''' Appends to whatever strSendModeList already holds rather than starting a new array, so pass
    ''' Nothing to get a fresh list. The order is fixed, Box is added only when the device supports
    ''' boxes, and the last entry is an empty string. Starting from Nothing, a device with box
    ''' support gets 13 entries with Box at index 8; without it there are 12 entries and Abbr sits
    ''' at index 8.
    ''' </summary>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As CParameterInfo, ByVal strSendGroup As String, ByVal objDeviceInfo As CDevice)
        AddSendModeList(strSendModeList, "Email")
        AddSendModeList(strSendModeList, "Fax")
        AddSendModeList(strSendModeList, "Ftp")
        AddSendModeList(strSendModeList, "WebDav")
        AddSendModeList(strSendModeList, "Smb")
        AddSendModeList(strSendModeList, "IPAddressFax")
        AddSendModeList(strSendModeList, "SipFax")
        AddSendModeList(strSendModeList, "Ifax")
        If objParameterInfo.IsSupportBox(objDeviceInfo) Then
            AddSendModeList(strSendModeList, "Box")
        End If
        AddSendModeList(strSendModeList, "Abbr")
        AddSendModeList(strSendModeList, "GroupAbbr")
        AddSendModeList(strSendModeList, "None")
        AddSendModeList(strSendModeList, "")

    End Sub


    ''' <summary>
    ''' Grows the array by exactly one slot per call with ReDim Preserve, keeping earlier entries.
    ''' For an array whose UBound is 2 (three items), count is 3, the array is resized to indices 0
    ''' through 3, and the new mode goes into index 3.
    ''' </summary>
    Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
        ' A Nothing array becomes a one-element array. This case is handled first because UBound
        ' on Nothing would throw.
        If strSendModeList Is Nothing Then
            ReDim strSendModeList(0)
            strSendModeList(0) = strSendMode
        Else
            Dim count As Integer = UBound(strSendModeList) + 1
            ReDim Preserve strSendModeList(count)
            strSendModeList(count) = strSendMode
        End If
    End Sub

    Public Shared Function IsEdited(ByVal objProgramKeyCollection As Address.CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsEdited()
    End Function

    Public Shared Function IsError(ByVal objProgramKeyCollection As Address.CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsError()
    End Function

    ''' <summary>
    ''' Clears every Abbr key that points at strAbbrNo and flags it for removal; a non-numeric
    ''' strAbbrNo does nothing. Numbers are compared as integers, so "07" matches a key whose AbbrNo
    ''' is "7". Any Abbr key whose own AbbrNo cannot be converted makes CInt throw, and nothing here
    ''' catches it. GroupAbbr keys whose group lists this number are not changed;
    ''' IsFoundLinkAbbrData is the method that looks through group lists.
    ''' </summary>
    Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByVal strAbbrNo As String)
        If IsNumeric(strAbbrNo) = True Then
            For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .WhatIsMySendMode() = CEnumDefine.SendModeType.Abbr Then
                        If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                            ' The flag is read before SetDefault, so the choice below uses the
                            ' state the key had before the reset.
                            Dim currentEditFlag As CEnumDefine.EEditFlag = .EditFlag
                            .SetDefault(False)
                            Select Case currentEditFlag
                                ' An Appended key goes back to NotRegistered. Every other prior
                                ' flag, including OnError and Deleted itself, becomes Deleted.
                                ' This differs from DeleteProgramKey, which sends OnError keys to
                                ' NotRegistered.
                                Case CEnumDefine.EEditFlag.Appended
                                    .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                            End Select
                        End If
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any key uses strAbbrNo, either directly as an Abbr key or through a
    ''' GroupAbbr key whose group's AbbrNoList contains it. Non-numeric input returns False. Any
    ''' exception, such as a number on a key or group that cannot be converted, is swallowed, and
    ''' the method returns what it had found so far, which is False unless a match came first.
    ''' </summary>
    Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByVal strAbbrNo As String, ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection) As Boolean
        IsFoundLinkAbbrData = False

        Try
            If IsNumeric(strAbbrNo) = True Then
                For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        'For AbbrNo
                        If .WhatIsMySendMode() = CEnumDefine.SendModeType.Abbr Then
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                IsFoundLinkAbbrData = True
                                ' Inside the With block this Exit For leaves the For Each over
                                ' keys, ending the search at the first direct match.
                                Exit For
                            End If
                        End If

                        'For GroupAbbrNo
                        If .WhatIsMySendMode() = CEnumDefine.SendModeType.GroupAbbr Then
                            Dim objGroupAbbr As Address.CGroupAbbr
                            ' The group is looked up by number in objGroupAbbrCollection. A key
                            ' whose group is not found (Nothing) is skipped rather than counted as
                            ' a link.
                            objGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                            If Not objGroupAbbr Is Nothing Then
                                ' The direction of the scan does not change the result. The Exit
                                ' For inside leaves only this inner loop.
                                For intIndex As Integer = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                    If CInt(objGroupAbbr.AbbrNoList(intIndex)) = CInt(strAbbrNo) Then
                                        IsFoundLinkAbbrData = True
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Needed because the inner Exit For does not leave the outer loop;
                            ' this stops the key scan once a group member matches.
                            If IsFoundLinkAbbrData Then
                                Exit For
                            End If
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow as RemoveAbbrData, but for GroupAbbr keys whose GroupAbbrNo matches as an integer.
    ''' Each match is reset with SetDefault(False); an Appended key becomes NotRegistered and any
    ''' other becomes Deleted. Non-numeric input does nothing, and a GroupAbbr key with an
    ''' unconvertible number throws.
    ''' </summary>
    Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByVal strGroupAbbrNo As String)
        If IsNumeric(strGroupAbbrNo) = True Then
            For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .WhatIsMySendMode() = CEnumDefine.SendModeType.GroupAbbr Then
                        If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                            Dim currentEditFlag As CEnumDefine.EEditFlag = .EditFlag
                            .SetDefault(False)
                            Select Case currentEditFlag
                                Case CEnumDefine.EEditFlag.Appended
                                    .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                            End Select
                        End If
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' True when at least one GroupAbbr key refers to strGroupAbbrNo directly; group membership
    ''' lists are not consulted. Non-numeric input returns False, and conversion errors are
    ''' swallowed, leaving False unless a match was already found.
    ''' </summary>
    Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
        IsFoundLinkGroupAbbrData = False

        Try
            If IsNumeric(strGroupAbbrNo) = True Then
                For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode() = CEnumDefine.SendModeType.GroupAbbr Then
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                IsFoundLinkGroupAbbrData = True
                                Exit For
                            End If
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Function

    ''' <summary>
    ''' Resolution choices depend on the key's send group. Fax keys get the four fax levels and Scan
    ''' keys the four square dpi values; any other group, such as All, gets an empty list. Each item
    ''' pairs a fixed setting string with a localized label from CResource.
    ''' </summary>
    Public Shared Function GetResolutionItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        Select Case objProgramKey.WhatIsMySendGroup()
            Case CEnumDefine.SendGroupType.Fax
                With itemList
                    .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal")))
                    .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine")))
                    .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine")))
                    .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine")))
                End With

            Case CEnumDefine.SendGroupType.Scan
                With itemList
                    .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200")))
                    .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300")))
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600")))
                End With
        End Select

        Return itemList
    End Function

    ''' <summary>
    ''' Scan keys get four formats. For Fax keys the choice narrows by send mode: SipFax and
    ''' IPAddressFax offer Pdf for a Color target and Tiff for Monochrome, and any other model gets
    ''' nothing. Ifax offers only Tiff, and the other fax modes offer Pdf and Tiff. Keys in any
    ''' other group get an empty list.
    ''' </summary>
    Public Shared Function GetFileFormatItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        Select Case objProgramKey.WhatIsMySendGroup()
            Case CEnumDefine.SendGroupType.Scan
                With itemList
                    .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                    .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                    .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                    .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                End With

            Case CEnumDefine.SendGroupType.Fax
                With itemList
                    Select Case (objProgramKey.WhatIsMySendMode())
                        Case CEnumDefine.SendModeType.SipFax, CEnumDefine.SendModeType.IPAddressFax
                            Select Case (objProgramKey.WhatIsMyTargetModel)
                                Case CEnumDefine.TargetModelType.Color
                                    .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                Case CEnumDefine.TargetModelType.Monochrome
                                    .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                            End Select
                        Case CEnumDefine.SendModeType.Ifax
                            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        Case Else
                            .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                    End Select

                End With
        End Select

        Return itemList
    End Function

    ''' <summary>
    ''' Scan keys get eight original types. Every other group gets only the first four, in the same
    ''' order, so indexes 0 to 3 hold the same values in both lists.
    ''' </summary>
    Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            If objProgramKey.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                .Add(New CComboBoxListItem("Map", CResource.GetResource("OriginalImage_Map")))
                .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
            Else
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
            End If
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' FullColor and Grayscale are always offered; Black is added only for Scan keys.
    ''' </summary>
    Public Shared Function GetAutoColorItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
            .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
            If objProgramKey.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))
            End If
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Density runs from 9 down to -9 in uneven steps (9, 6, 4, 2, 0, then the same steps below
    ''' zero). A stored value must be one of these nine strings; a saved 5, for example, has no
    ''' matching item.
    ''' </summary>
    Public Shared Function GetDensityItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("9", CResource.GetResource("Density_D4")))
            .Add(New CComboBoxListItem("6", CResource.GetResource("Density_D3")))
            .Add(New CComboBoxListItem("4", CResource.GetResource("Density_D2")))
            .Add(New CComboBoxListItem("2", CResource.GetResource("Density_D1")))
            .Add(New CComboBoxListItem("0", CResource.GetResource("Density_N")))
            .Add(New CComboBoxListItem("-2", CResource.GetResource("Density_L1")))
            .Add(New CComboBoxListItem("-4", CResource.GetResource("Density_L2")))
            .Add(New CComboBoxListItem("-6", CResource.GetResource("Density_L3")))
            .Add(New CComboBoxListItem("-9", CResource.GetResource("Density_L4")))
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Back density runs from -2 to 6 in steps of one, so the neutral 0 is the third item rather
    ''' than the middle one.
    ''' </summary>
    Public Shared Function GetBackDensityItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2")))
            .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1")))
            .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N")))
            .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1")))
            .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2")))
            .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3")))
            .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4")))
            .Add(New CComboBoxListItem("5", CResource.GetResource("BackDensity_L5")))
            .Add(New CComboBoxListItem("6", CResource.GetResource("BackDensity_L6")))
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Uses the back-density labels but over the symmetric range -4 to 4, with 0 as the fifth of
    ''' nine items.
    ''' </summary>
    Public Shared Function GetColorGroundRemovalItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("-4", CResource.GetResource("BackDensity_D4")))
            .Add(New CComboBoxListItem("-3", CResource.GetResource("BackDensity_D3")))
            .Add(New CComboBoxListItem("-2", CResource.GetResource("BackDensity_D2")))
            .Add(New CComboBoxListItem("-1", CResource.GetResource("BackDensity_D1")))
            .Add(New CComboBoxListItem("0", CResource.GetResource("BackDensity_N")))
            .Add(New CComboBoxListItem("1", CResource.GetResource("BackDensity_L1")))
            .Add(New CComboBoxListItem("2", CResource.GetResource("BackDensity_L2")))
            .Add(New CComboBoxListItem("3", CResource.GetResource("BackDensity_L3")))
            .Add(New CComboBoxListItem("4", CResource.GetResource("BackDensity_L4")))
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Nineteen values from -9 to 9 in steps of one. Resource keys use an M suffix for negatives
    ''' and a P suffix for positives with the same magnitude, so -3 pairs with Brightness_M3.
    ''' </summary>
    Public Shared Function GetBrightnessItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("-9", CResource.GetResource("Brightness_M9")))
            .Add(New CComboBoxListItem("-8", CResource.GetResource("Brightness_M8")))
            .Add(New CComboBoxListItem("-7", CResource.GetResource("Brightness_M7")))
            .Add(New CComboBoxListItem("-6", CResource.GetResource("Brightness_M6")))
            .Add(New CComboBoxListItem("-5", CResource.GetResource("Brightness_M5")))
            .Add(New CComboBoxListItem("-4", CResource.GetResource("Brightness_M4")))
            .Add(New CComboBoxListItem("-3", CResource.GetResource("Brightness_M3")))
            .Add(New CComboBoxListItem("-2", CResource.GetResource("Brightness_M2")))
            .Add(New CComboBoxListItem("-1", CResource.GetResource("Brightness_M1")))
            .Add(New CComboBoxListItem("0", CResource.GetResource("Brightness_0")))
            .Add(New CComboBoxListItem("1", CResource.GetResource("Brightness_P1")))
            .Add(New CComboBoxListItem("2", CResource.GetResource("Brightness_P2")))
            .Add(New CComboBoxListItem("3", CResource.GetResource("Brightness_P3")))
            .Add(New CComboBoxListItem("4", CResource.GetResource("Brightness_P4")))
            .Add(New CComboBoxListItem("5", CResource.GetResource("Brightness_P5")))
            .Add(New CComboBoxListItem("6", CResource.GetResource("Brightness_P6")))
            .Add(New CComboBoxListItem("7", CResource.GetResource("Brightness_P7")))
            .Add(New CComboBoxListItem("8", CResource.GetResource("Brightness_P8")))
            .Add(New CComboBoxListItem("9", CResource.GetResource("Brightness_P9")))
        End With

        Return itemList
    End Function


    ''' <summary>
    ''' Seven values from -9 to 9 in steps of 3. The resource suffix counts steps rather than the
    ''' value, so -9 pairs with Sharpness_M3 and 3 with Sharpness_P1.
    ''' </summary>
    Public Shared Function GetSharpnessItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("-9", CResource.GetResource("Sharpness_M3")))
            .Add(New CComboBoxListItem("-6", CResource.GetResource("Sharpness_M2")))
            .Add(New CComboBoxListItem("-3", CResource.GetResource("Sharpness_M1")))
            .Add(New CComboBoxListItem("0", CResource.GetResource("Sharpness_0")))
            .Add(New CComboBoxListItem("3", CResource.GetResource("Sharpness_P1")))
            .Add(New CComboBoxListItem("6", CResource.GetResource("Sharpness_P2")))
            .Add(New CComboBoxListItem("9", CResource.GetResource("Sharpness_P3")))
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Only Level1 and Level3 are offered; there is no Level2 item.
    ''' </summary>
    Public Shared Function GetEncipherLevelItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Level1", CResource.GetResource("EncipherLevel_Level1")))
            .Add(New CComboBoxListItem("Level3", CResource.GetResource("EncipherLevel_Level3")))
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Types 1, 2, 3 and 5 are offered; Type4 has no item.
    ''' </summary>
    Public Shared Function GetPermitChangeLevelItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Type1", CResource.GetResource("PermitChangeLevel_Type1")))
            .Add(New CComboBoxListItem("Type2", CResource.GetResource("PermitChangeLevel_Type2")))
            .Add(New CComboBoxListItem("Type3", CResource.GetResource("PermitChangeLevel_Type3")))
            .Add(New CComboBoxListItem("Type5", CResource.GetResource("PermitChangeLevel_Type5")))
        End With

        Return itemList
    End Function

#Region "For DateStamp"
    ''' <summary>
    ''' The order is Date1, Date4, Date2, Date5, Date3, so a combo index does not match the number
    ''' in the value; look items up by value.
    ''' </summary>
    Public Shared Function GetDateStampComDateTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem("Date1", CResource.GetResource("DateStampComDateType1")))
            .Add(New CComboBoxListItem("Date4", CResource.GetResource("DateStampComDateType4")))
            .Add(New CComboBoxListItem("Date2", CResource.GetResource("DateStampComDateType2")))
            .Add(New CComboBoxListItem("Date5", CResource.GetResource("DateStampComDateType5")))
            .Add(New CComboBoxListItem("Date3", CResource.GetResource("DateStampComDateType3")))
        End With
        Return itemList
    End Function

    Public Shared Function GetDateStampComTimeTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem("Off", CResource.GetResource("DateStampComTimeTypeOff")))
            .Add(New CComboBoxListItem("Time1", CResource.GetResource("DateStampComTimeType1")))
            .Add(New CComboBoxListItem("Time2", CResource.GetResource("DateStampComTimeType2")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Values come from CStr(False) and CStr(True), the strings "False" and "True", so a stored
    ''' value must use that spelling to select an item.
    ''' </summary>
    Public Shared Function GetDateStampOnly1stPageItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampOnly1stPage_False")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("DateStampOnly1stPage_True")))
        End With
        Return itemList
    End Function

    Public Shared Function GetDateStampComColorTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Black", CResource.GetResource("DateStampComColorBlack")))
            .Add(New CComboBoxListItem("Red", CResource.GetResource("DateStampComColorRed")))
            .Add(New CComboBoxListItem("Blue", CResource.GetResource("DateStampComColorBlue")))
            .Add(New CComboBoxListItem("Green", CResource.GetResource("DateStampComColorGreen")))
            .Add(New CComboBoxListItem("Yellow", CResource.GetResource("DateStampComColorYellow")))
            .Add(New CComboBoxListItem("Cyan", CResource.GetResource("DateStampComColorCyan")))
            .Add(New CComboBoxListItem("Magenta", CResource.GetResource("DateStampComColorMagenta")))
        End With
        Return itemList
    End Function

    Public Shared Function GetDateStampCharacterSizeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Point8", CResource.GetResource("DateStampComCharacterSizePoint8")))
            .Add(New CComboBoxListItem("Point10", CResource.GetResource("DateStampComCharacterSizePoint10")))
            .Add(New CComboBoxListItem("Point12", CResource.GetResource("DateStampComCharacterSizePoint12")))
            .Add(New CComboBoxListItem("Point14", CResource.GetResource("DateStampComCharacterSizePoint14")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' MarketArea is compared with String.Equals, which is case-sensitive: only exactly "Japan"
    ''' picks the Japan labels, and a Nothing MarketArea throws. Both branches store the same
    ''' values, Serif and SunSerif, so only the shown text changes by region.
    ''' </summary>
    Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            If MarketArea.Equals("Japan") Then
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan")))
            Else
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad")))
            End If
        End With
        Return itemList
    End Function

    Public Shared Function GetDateStampPositionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("DateStampComPositionLeftTop")))
            .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("DateStampComPositionCenterTop")))
            .Add(New CComboBoxListItem("RightTop", CResource.GetResource("DateStampComPositionRightTop")))
            .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("DateStampComPositionLeftCenter")))
            .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("DateStampComPositionCenterCenter")))
            .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("DateStampComPositionRightCenter")))
            .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("DateStampComPositionLeftBottom")))
            .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("DateStampComPositionCenterBottom")))
            .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("DateStampComPositionRightBottom")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' The no-direction item uses the value "False" from CStr(False), not "None"; the other two
    ''' items use direction words.
    ''' </summary>
    Public Shared Function GetDateStampHorizontalDirectionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone")))
            .Add(New CComboBoxListItem("Left", CResource.GetResource("DateStampComHorizontalDirectionLeft")))
            .Add(New CComboBoxListItem("Right", CResource.GetResource("DateStampComHorizontalDirectionRight")))
        End With
        Return itemList
    End Function

    Public Shared Function GetDateStampVerticalDirectionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone")))
            .Add(New CComboBoxListItem("Top", CResource.GetResource("DateStampComVerticalDirectionTop")))
            .Add(New CComboBoxListItem("Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom")))
        End With
        Return itemList
    End Function

#End Region

#Region "For PageStamp"
    ''' <summary>
    ''' The start point is stored as a Boolean string: "False" pairs with the PageStampStartPage
    ''' label and "True" with PageStampStartChapter.
    ''' </summary>
    Public Shared Function GetPageStampStartPrintItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampStartPage")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("PageStampStartChapter")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Uses the same interleaved order as the date-stamp types: Page1, Page4, Page2, Page5, Page3.
    ''' </summary>
    Public Shared Function GetPageStampTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Page1", CResource.GetResource("PageStampComDatePage1")))
            .Add(New CComboBoxListItem("Page4", CResource.GetResource("PageStampComDatePage4")))
            .Add(New CComboBoxListItem("Page2", CResource.GetResource("PageStampComDatePage2")))
            .Add(New CComboBoxListItem("Page5", CResource.GetResource("PageStampComDatePage5")))
            .Add(New CComboBoxListItem("Page3", CResource.GetResource("PageStampComDatePage3")))
        End With
        Return itemList
    End Function

    Public Shared Function GetPageStampCoverItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCoverOn")))
            .Add(New CComboBoxListItem("FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff")))
            .Add(New CComboBoxListItem("None", CResource.GetResource("PageStampComStampCoverNone")))
        End With
        Return itemList
    End Function

    Public Shared Function GetPageStampCopyInsertItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCopyInsertOn")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("PageStampComStampCopyInsertOff")))
            .Add(New CComboBoxListItem("Skip", CResource.GetResource("PageStampComStampCopyInsertSkip")))
        End With
        Return itemList
    End Function

    Public Shared Function GetPageStampComColorTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Black", CResource.GetResource("PageStampComColorBlack")))
            .Add(New CComboBoxListItem("Red", CResource.GetResource("PageStampComColorRed")))
            .Add(New CComboBoxListItem("Blue", CResource.GetResource("PageStampComColorBlue")))
            .Add(New CComboBoxListItem("Green", CResource.GetResource("PageStampComColorGreen")))
            .Add(New CComboBoxListItem("Yellow", CResource.GetResource("PageStampComColorYellow")))
            .Add(New CComboBoxListItem("Cyan", CResource.GetResource("PageStampComColorCyan")))
            .Add(New CComboBoxListItem("Magenta", CResource.GetResource("PageStampComColorMagenta")))
        End With
        Return itemList
    End Function

    Public Shared Function GetPageStampCharacterSizeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Point8", CResource.GetResource("PageStampComCharacterSizePoint8")))
            .Add(New CComboBoxListItem("Point10", CResource.GetResource("PageStampComCharacterSizePoint10")))
            .Add(New CComboBoxListItem("Point12", CResource.GetResource("PageStampComCharacterSizePoint12")))
            .Add(New CComboBoxListItem("Point14", CResource.GetResource("PageStampComCharacterSizePoint14")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Uses the same resource keys and the same case-sensitive "Japan" test as
    ''' GetDateStampCharacterTypeItemList.
    ''' </summary>
    Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            If MarketArea.Equals("Japan") Then
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan")))
            Else
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad")))
            End If
        End With
        Return itemList
    End Function

    Public Shared Function GetPageStampPositionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("PageStampComPositionLeftTop")))
            .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("PageStampComPositionCenterTop")))
            .Add(New CComboBoxListItem("RightTop", CResource.GetResource("PageStampComPositionRightTop")))
            .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("PageStampComPositionLeftCenter")))
            .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("PageStampComPositionCenterCenter")))
            .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("PageStampComPositionRightCenter")))
            .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("PageStampComPositionLeftBottom")))
            .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("PageStampComPositionCenterBottom")))
            .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("PageStampComPositionRightBottom")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' As in the other stamp direction lists, the value "False" stands for no direction.
    ''' </summary>
    Public Shared Function GetPageStampHorizontalDirectionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone")))
            .Add(New CComboBoxListItem("Left", CResource.GetResource("PageStampComHorizontalDirectionLeft")))
            .Add(New CComboBoxListItem("Right", CResource.GetResource("PageStampComHorizontalDirectionRight")))
        End With
        Return itemList
    End Function

    Public Shared Function GetPageStampVerticalDirectionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone")))
            .Add(New CComboBoxListItem("Top", CResource.GetResource("PageStampComVerticalDirectionTop")))
            .Add(New CComboBoxListItem("Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom")))
        End With
        Return itemList
    End Function
#End Region

#Region "For Stamp"
    ''' <summary>
    ''' Eight fixed stamps, Stamp1 to Stamp8, in numeric order.
    ''' </summary>
    Public Shared Function GetStampTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Stamp1", CResource.GetResource("StampComStampTypeStamp1")))
            .Add(New CComboBoxListItem("Stamp2", CResource.GetResource("StampComStampTypeStamp2")))
            .Add(New CComboBoxListItem("Stamp3", CResource.GetResource("StampComStampTypeStamp3")))
            .Add(New CComboBoxListItem("Stamp4", CResource.GetResource("StampComStampTypeStamp4")))
            .Add(New CComboBoxListItem("Stamp5", CResource.GetResource("StampComStampTypeStamp5")))
            .Add(New CComboBoxListItem("Stamp6", CResource.GetResource("StampComStampTypeStamp6")))
            .Add(New CComboBoxListItem("Stamp7", CResource.GetResource("StampComStampTypeStamp7")))
            .Add(New CComboBoxListItem("Stamp8", CResource.GetResource("StampComStampTypeStamp8")))
        End With
        Return itemList
    End Function

    Public Shared Function GetStampComColorTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Black", CResource.GetResource("StampComColorBlack")))
            .Add(New CComboBoxListItem("Red", CResource.GetResource("StampComColorRed")))
            .Add(New CComboBoxListItem("Blue", CResource.GetResource("StampComColorBlue")))
            .Add(New CComboBoxListItem("Green", CResource.GetResource("StampComColorGreen")))
            .Add(New CComboBoxListItem("Yellow", CResource.GetResource("StampComColorYellow")))
            .Add(New CComboBoxListItem("Cyan", CResource.GetResource("StampComColorCyan")))
            .Add(New CComboBoxListItem("Magenta", CResource.GetResource("StampComColorMagenta")))
        End With
        Return itemList
    End Function

    Public Shared Function GetStampOnly1stPageItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampOnly1stPage_False")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("StampOnly1stPage_True")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Offers only Large and Small, unlike the point sizes of date and page stamps.
    ''' </summary>
    Public Shared Function GetStampCharacterSizeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Large", CResource.GetResource("StampComCharacterSizeLarge")))
            .Add(New CComboBoxListItem("Small", CResource.GetResource("StampComCharacterSizeSmall")))
        End With
        Return itemList
    End Function

    Public Shared Function GetStampPositionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("LeftTop", CResource.GetResource("StampComPositionLeftTop")))
            .Add(New CComboBoxListItem("CenterTop", CResource.GetResource("StampComPositionCenterTop")))
            .Add(New CComboBoxListItem("RightTop", CResource.GetResource("StampComPositionRightTop")))
            .Add(New CComboBoxListItem("LeftCenter", CResource.GetResource("StampComPositionLeftCenter")))
            .Add(New CComboBoxListItem("CenterCenter", CResource.GetResource("StampComPositionCenterCenter")))
            .Add(New CComboBoxListItem("RightCenter", CResource.GetResource("StampComPositionRightCenter")))
            .Add(New CComboBoxListItem("LeftBottom", CResource.GetResource("StampComPositionLeftBottom")))
            .Add(New CComboBoxListItem("CenterBottom", CResource.GetResource("StampComPositionCenterBottom")))
            .Add(New CComboBoxListItem("RightBottom", CResource.GetResource("StampComPositionRightBottom")))
        End With
        Return itemList
    End Function

    Public Shared Function GetStampHorizontalDirectionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComHorizontalDirectionNone")))
            .Add(New CComboBoxListItem("Left", CResource.GetResource("StampComHorizontalDirectionLeft")))
            .Add(New CComboBoxListItem("Right", CResource.GetResource("StampComHorizontalDirectionRight")))
        End With
        Return itemList
    End Function

    Public Shared Function GetStampVerticalDirectionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComVerticalDirectionNone")))
            .Add(New CComboBoxListItem("Top", CResource.GetResource("StampComVerticalDirectionTop")))
            .Add(New CComboBoxListItem("Bottom", CResource.GetResource("StampComHorizontalDirectionBottom")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' FixedStamp is always first. UserStamp is added only when IsEntriedUserStamp is True, for
    ''' instance from ChkEntryUserStamp, so index 1 exists only in that case.
    ''' </summary>
    Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp")))
            If IsEntriedUserStamp Then
                .Add(New CComboBoxListItem("UserStamp", CResource.GetResource("StampTypeSelectUserStamp")))
            End If
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Lists only stamp files whose Entry text equals "true", ignoring case, and keeps file order.
    ''' Each item's value is the DownloadFileID, and its label joins ID and name with " | ", so an
    ''' entry with ID 3 and name Logo shows "3 | Logo". An empty RegistFileStampList gives an empty
    ''' list.
    ''' </summary>
    Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As Permanent.CFileListStamp) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        Dim strDate As String

        For idx As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
            ' CType(True, String) is "True", lowered to "true", and Entry is lowered too. So
            ' "TRUE" and "True" both match, but "1" does not.
            If objFileListStamp.RegistFileStampList(idx).Entry.ToLower = CType(True, String).ToLower Then
                strDate = objFileListStamp.RegistFileStampList(idx).DownloadFileID & " | " & objFileListStamp.RegistFileStampList(idx).Name
                itemList.Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList(idx).DownloadFileID, strDate))
            End If
        Next

        Return itemList
    End Function

#End Region

#Region "For Mosel"
    ''' <summary>
    ''' This list and the other Mosel lists below return the same items for every key passed in.
    ''' </summary>
    Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("MixedOrigin", CResource.GetResource("SpacialOrigin_MixedOrigin")))
            .Add(New CComboBoxListItem("ZFold", CResource.GetResource("SpacialOrigin_Zfold")))
            .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))
        End With
        Return itemList
    End Function
    ''' <summary>
    ''' The scan resolutions with Mosel labels, plus Dpi200x100, which the plain scan resolution
    ''' list does not offer.
    ''' </summary>
    Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
            .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))
            .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
            .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
            .Add(New CComboBoxListItem("Dpi200x100", CResource.GetResource("ScanType_Dpi_200_100_Mosel")))

        End With
        Return itemList
    End Function
    ''' <summary>
    ''' Seven original types: the scan list without Map.
    ''' </summary>
    Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
            .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
            .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
            .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
            .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
            .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
            .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))

        End With
        Return itemList
    End Function
    ''' <summary>
    ''' Black is always present here, unlike GetAutoColorItemList, where it depends on the send
    ''' group.
    ''' </summary>
    Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
            .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
            .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))

        End With
        Return itemList
    End Function
    ''' <summary>
    ''' The four scan formats plus Xps; CompactXps is appended last only when isCompactXPS is True.
    ''' </summary>
    Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As Address.CProgramKey, ByVal isCompactXPS As Boolean) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
            .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
            .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
            .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
            If isCompactXPS Then
                .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
            End If
        End With
        Return itemList
    End Function

    Public Shared Function GetPdfMergeTypeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("Image", CResource.GetResource("PdfMergeType_Image")))
            .Add(New CComboBoxListItem("Character", CResource.GetResource("PdfMergeType_Character")))
        End With
        Return itemList
    End Function

#End Region

    ''' <summary>
    ''' Starts with a fixed block of 14 ISO, inch and K sizes. It then adds at most one Fls size
    ''' chosen by the device's WhatIsMyFoolsCap, then market-area extras: three for Japan, three for
    ''' NorthAmerica, four for Europe, none elsewhere. A device with Fls2 in Europe gets 14 + 1 + 4
    ''' = 19 items; one with None in an unlisted area gets 14.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice, ByVal objProgramKey As Address.CProgramKey) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()

        With itemList
            .Add(New CComboBoxListItem("A3", CResource.GetResource("SizeCode_A3")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("SizeCode_B4")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4")))
            .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5")))
            .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5")))
            .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6")))
            .Add(New CComboBoxListItem("A6", CResource.GetResource("SizeCode_A6")))
            .Add(New CComboBoxListItem("In11x17", CResource.GetResource("SizeCode_In11x17")))
            .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14")))
            .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11")))
            .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2")))
            .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2")))
            .Add(New CComboBoxListItem("8K_3", CResource.GetResource("SizeCode_8K_3")))
            .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3")))
            ' Each FoolsCap value adds only its own size; None, and any value not listed, adds
            ' nothing.
            Select Case objDeviceInfo.WhatIsMyFoolsCap()
                Case CEnumDefine.FoolsCapType.Fls1
                    .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1")))
                Case CEnumDefine.FoolsCapType.Fls2
                    .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2")))
                Case CEnumDefine.FoolsCapType.Fls3
                    .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3")))
                Case CEnumDefine.FoolsCapType.Fls4
                    .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4")))
                Case CEnumDefine.FoolsCapType.Fls5
                    .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5")))
                Case CEnumDefine.FoolsCapType.Fls6
                    .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6")))
                Case CEnumDefine.FoolsCapType.None
                    'Do nothing
            End Select
            Select Case objDeviceInfo.WhatIsMyMarketArea()
                Case CEnumDefine.MarketAreaType.Japan
                    .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))
                    .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                    .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL")))
                Case CEnumDefine.MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6")))
                    .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5")))
                    .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325")))
                Case CEnumDefine.MarketAreaType.Europe
                    .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                    .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13")))
                    .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15")))
                    .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18")))
            End Select
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' Each column gets its SUBITEM index, a localized header, a width, an alignment and a final
    ''' True flag. The Address column is given width -2, while the other four use fixed widths.
    ''' </summary>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
        Dim objListColumnCollection As New CListView.CListColumnCollection()

        With objListColumnCollection
            .Add(New CListView.CListColumn(CProgramKey.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CProgramKey.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
            .Add(New CListView.CListColumn(CProgramKey.SUBITEM_NAME, CResource.GetResource("ListColumn_ProgramKeyName"), 150, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CProgramKey.SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode"), 55, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CProgramKey.SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' ListView.Clear removes both items and columns, so afterwards the view holds only the new
    ''' headers and its items must be added again. Columns are added in collection order, which
    ''' CreateListColumns sets to the SUBITEM order.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
        With lstView
            .Clear()
            For Each objListColumn As CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Normalizes loaded keys. Keys for which IsExist is False get the full scan/fax defaults.
    ''' Existing keys only have an empty or zero original size replaced by 30 and an empty or zero
    ''' zoom replaced by 1. The port fixes below apply to every key.
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As Address.CProgramKeyCollection)

        For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                If .IsExist() = False Then
                    SetDefaultValue_ScanFax(objProgramKey)
                Else
                    With .ScanConfiguration.OriginalSize.Dimension
                        ' The empty test must come first: comparing a string with 0 converts it to
                        ' a number, and an empty string would fail that conversion. "0" or "0.0"
                        ' equals 0 and is replaced, while a non-numeric value such as "abc"
                        ' throws.
                        If .X = "" Then
                            .X = "30"
                        ElseIf .X = 0 Then
                            .X = "30"
                        End If
                        If .Y = "" Then
                            .Y = "30"
                        ElseIf .Y = 0 Then
                            .Y = "30"
                        End If
                    End With

                    ' Zoom gets the same empty-then-zero test on each axis, with "1" as the
                    ' fallback.
                    With .ScanConfiguration.Zoom.XYZoom
                        If .X = "" Then
                            .X = "1"
                        ElseIf .X = 0 Then
                            .X = "1"
                        End If
                        If .Y = "" Then
                            .Y = "1"
                        ElseIf .Y = 0 Then
                            .Y = "1"
                        End If
                    End With
                End If
                ' Only a port of exactly "0" becomes the FTP value 21; an empty port or any other
                ' value is left as it is.
                With .SendConfiguration.AddressInfo.FtpServerMode
                    If .PortNo = "0" Then
                        .PortNo = "21"
                    End If
                End With

                ' Same rule for WebDav, with 80 as the replacement.
                With .SendConfiguration.AddressInfo.WebDavMode
                    If .PortNo = "0" Then
                        .PortNo = "80"
                    End If
                End With
            End With

        Next

    End Sub

    ''' <summary>
    ''' Resets a key to defaults while keeping its name, send group, send mode and network-fax
    ''' model: they are read before SetDefault(False) and written back after it. Scan/fax defaults
    ''' come after the write-back because SetDefaultValue_ScanFax branches on the key's send mode
    ''' and target model. The ReferLicence reset comes last.
    ''' </summary>
    Public Shared Sub SettingDefault(ByVal objProgramKey As Address.CProgramKey)
        Dim strName As String = objProgramKey.Name
        Dim sSendGroup As String = objProgramKey.SendConfiguration.SendGroup
        Dim sSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
        Dim sModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model
        With objProgramKey
            .SetDefault(False)
            .Name = strName
            With .SendConfiguration
                .SendGroup = sSendGroup
                .AddressInfo.SendMode = sSendMode
            End With
            .FaxConfiguration.NetworkFaxMode.Model = sModel
        End With

        SetDefaultValue_ScanFax(objProgramKey)
        SetDefaultValue_Reffer(objProgramKey)
    End Sub

    Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As Address.CProgramKey)
        objProgramKey.ReferLicence.SetDefault()
    End Sub

    ''' <summary>
    ''' Builds a new CProgramKey as a template and sets a few scan fields on it. It then replaces
    ''' the key's whole ScanConfiguration with the template's, so every scan setting not set here
    ''' takes the template's constructor values.
    ''' </summary>
    Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As Address.CProgramKey)
        'Scan Configuration
        Dim temp As New Address.CProgramKey()
        With temp
            .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
            .ScanConfiguration.OriginalSize.Dimension.X = "30"
            .ScanConfiguration.OriginalSize.Dimension.Y = "30"
            .ScanConfiguration.OriginalErase.IsFrameErase = True

            'Scan Fax
            Select Case objProgramKey.WhatIsMySendMode()
                ' For SipFax and IPAddressFax the file format is Pdf for every model. Only a
                ' non-Color model also gets its colour forced to Black with auto colour off.
                Case CEnumDefine.SendModeType.SipFax, CEnumDefine.SendModeType.IPAddressFax
                    Select Case objProgramKey.WhatIsMyTargetModel()
                        Case CEnumDefine.TargetModelType.Color
                            .ScanConfiguration.FileFormat = "Pdf"
                        Case Else
                            .ScanConfiguration.FileFormat = "Pdf"
                            .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                            .JobCommonConfiguration.ColorInfo.Mode = "Black"
                            ' The colour info belongs to JobCommonConfiguration, not
                            ' ScanConfiguration, so it is copied to the key here; the
                            ' ScanConfiguration copy at the end would not carry it.
                            objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy()
                    End Select
                Case Else
                    .ScanConfiguration.FileFormat = "Pdf"
            End Select

        End With
        objProgramKey.ScanConfiguration = temp.ScanConfiguration.Copy()
    End Sub

    ''' <summary>
    ''' Moves the edit flag to its deleted state and then resets the key. Registered or Modified
    ''' becomes Deleted. Appended, OnError and OnErrorDuplicate become NotRegistered. Any other
    ''' flag, such as Deleted or NotRegistered, is left as it was. Name is blanked before
    ''' SettingDefault, which keeps the current name, so the key ends with an empty name but keeps
    ''' its send group, send mode and model.
    ''' </summary>
    Public Shared Sub DeleteProgramKey(ByVal objProgramKey As Address.CProgramKey)
        With objProgramKey
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Registered _
                , CEnumDefine.EEditFlag.Modified
                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Appended
                    .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError _
                , CEnumDefine.EEditFlag.OnErrorDuplicate
                    .EditFlag = CEnumDefine.EEditFlag.NotRegistered
            End Select
            .Name = ""
            SettingDefault(objProgramKey)
        End With
    End Sub

    Public Shared Function GetCompressionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Resolution_Mmr")))
            .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Resolution_Mr")))
            .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Resolution_Mh")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Returns the three sizes with plain labels and needs no device; the overload below chooses
    ''' labels by market area.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' For NorthAmerica the values A3, B4 and A4 are kept but shown with Ledger, Legal and Letter
    ''' labels. A saved value is therefore the same string in every region, and only the text
    ''' changes. Any other area gets the plain labels.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            Select Case objDeviceInfo.WhatIsMyMarketArea()
                Case CEnumDefine.MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger")))
                    .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal")))
                    .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter")))
                Case Else
                    .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                    .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                    .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))
            End Select
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' Values are width_height strings in descending order, ending with 200_100.
    ''' </summary>
    Public Shared Function GetResolutionItemList() As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        With itemList
            .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Compression_600_600")))
            .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Compression_400_400")))
            .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Compression_200_200")))
            .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Compression_200_100")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' An empty language collection yields one item with empty value and text, so the combo always
    ''' has an entry. Otherwise each known code becomes an item whose value is the code itself, in
    ''' collection order, and unknown codes are skipped. For codes En, Xx, Ja the list holds En then
    ''' Ja.
    ''' </summary>
    Public Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As Permanent.Parameter.CSearchablePdfLanguageCollection) As System.Collections.ArrayList
        Dim itemList As New System.Collections.ArrayList()
        Dim val As Permanent.Parameter.CSearchablePdfLanguage


        With itemList
            If SearchablePdfLanguageList.Count < 1 Then
                .Add(New CComboBoxListItem("", ""))
            Else
                For Each val In SearchablePdfLanguageList
                    Select Case val.Language
                        Case "Ja"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Ja")))
                        Case "En"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_En")))
                        Case "Fr"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Fr")))
                        Case "It"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_It")))
                        Case "De"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_De")))
                        Case "Es"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Es")))
                        Case "Zh_Cn"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Zh_Cn")))
                        Case "Zh_Tw"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Zh_Tw")))
                        Case "Ko"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Ko")))
                        Case "Nl"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Nl")))
                        Case "Da"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Da")))
                        Case "No"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_No")))
                        Case "Sv"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Sv")))
                        Case "Fi"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Fi")))
                        Case "Pt"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Pt")))
                        Case "Tr"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Tr")))
                        Case "El"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_El")))
                        Case "Cs"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Cs")))
                        Case "Pl"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Pl")))
                        Case "Hu"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Hu")))
                        Case "Sk"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Sk")))
                        Case "Ru"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Ru")))
                        Case "Ca"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Ca")))
                        Case "Lt"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Lt")))
                        Case "Et"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Et")))
                        Case "Lv"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Lv")))
                        Case "Sl"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Sl")))
                        Case "Ro"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Ro")))
                        Case "Uk"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Uk")))
                        Case "Bg"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Bg")))
                        Case "Hr"
                            .Add(New CComboBoxListItem(val.Language, CResource.GetResource("Language_Hr")))
                    End Select
                Next
            End If
        End With

        Return itemList
    End Function

    ''' <summary>
    ''' True when at least one registered stamp file has an Entry that converts to True, and False
    ''' for an empty list. Once the flag is True, the AndAlso short-circuits and later entries are
    ''' never converted. Before that, an Entry that CBool cannot parse throws.
    ''' </summary>
    Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As Permanent.CFileListStamp) As Boolean
        Dim bRetUserStamp As Boolean = False

        For index As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
            If Not bRetUserStamp AndAlso Not CBool(objFileListStamp.RegistFileStampList(index).Entry) Then
                bRetUserStamp = False
            Else
                bRetUserStamp = True
            End If
        Next

        Return bRetUserStamp
    End Function

    ''' <summary>
    ''' True when any header/footer stamp has Enable equal to "On". Other values leave the flag
    ''' unchanged, so a later "Off" does not undo an earlier match. An empty list returns False.
    ''' </summary>
    Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As Permanent.CHeaderFooterInf) As Boolean
        Dim bRetHeaderFooterStamp As Boolean = False

        For index As Integer = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
            If objHeaderFooterStamp.HeaderFooterStampList(index).Enable = "On" Then
                bRetHeaderFooterStamp = True
            Else
                bRetHeaderFooterStamp = bRetHeaderFooterStamp
            End If
        Next

        Return bRetHeaderFooterStamp
    End Function

    ''' <summary>
    ''' Builds a new collection from the clipboard keys this device can take. Ifax, SipFax,
    ''' IPAddressFax and WebDav keys are kept only when objParameterInfo reports support on
    ''' objMyDeviceInfo. Every other send mode, Box included, is kept without a check. Rejected keys
    ''' are dropped silently, so the result can be shorter than the clipboard but keeps its order.
    ''' </summary>
    Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As Address.CProgramKeyCollection, _
                                              ByVal objMyDeviceInfo As CDevice, _
                                              ByVal objParameterInfo As CParameterInfo) As Address.CProgramKeyCollection

        Dim objProgramKeyCollection As New Address.CProgramKeyCollection()

        For Each objClipProgramKey As Address.CProgramKey In objClipProgramKeyCollection
            With objClipProgramKey
                ' The explicit Nothing matters: a VB local declared inside a loop without an
                ' initializer keeps its value from the previous pass, so a rejected key would
                ' otherwise re-add the last accepted one.
                Dim objProgramKey As Address.CProgramKey = Nothing
                Dim objAdminSettingDetailInfo As AdminSetting.DetailInfo.CSupportFunction = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                Select Case objClipProgramKey.WhatIsMySendMode()
                    Case CEnumDefine.SendModeType.Ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy()
                        End If
                    Case CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy()
                        End If
                    Case CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy()
                        End If
                    Case CEnumDefine.SendModeType.WebDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objProgramKey = objClipProgramKey.Copy()
                        End If
                    Case Else
                        objProgramKey = objClipProgramKey.Copy()
                End Select
                ' Nothing here means the device does not support the key's send mode, so the key
                ' is skipped.
                If Not objProgramKey Is Nothing Then
                    objProgramKeyCollection.Add(objProgramKey.Copy())
                End If
            End With
        Next

        Return objProgramKeyCollection
    End Function

End Class

End Namespace
