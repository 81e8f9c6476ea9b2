' Shared helpers for the program-key screen. They check address-book program keys, count them,
' unlink and reset keys when an Abbr or GroupAbbr number is removed, fill combo boxes and list
' columns, and apply default values. Validator works through the shared fields of Define.Validater
' and hands one resource key back through its ByRef string; ImportDataValidator, DataCount and
' GetPasteEnableData apply per-key logic across a CProgramKeyCollection. Each combo builder
' returns a new ArrayList of CComboBoxListItem, pairing a stored value with a GetResource text.
' The entries depend on the key's send group, send mode and target model, and on the device's
' model type, market area and licence flags. SettingDefault captures name, send group, send mode
' and fax model before resetting, so SetDefaultValue_ScanFax later sees the restored send mode.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant.Fixed

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library.CResource
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Library.Combo

#Region " ProgramKey "
Namespace Utility

''' <summary>
''' Every member is Shared, so the class keeps no instance state. The only state its methods share
''' is the static Define.Validater fields, which Validator writes, plus the program-key objects the
''' caller passes in.
''' </summary>
Public Class CProgramKey

#Region " Enum Declare "

    ''' <summary>
    ''' Inside this class the plain name SendGroupType resolves to this nested enum. That is why the
    ''' combo builders spell out DataObjectV62.Device.Common.CEnumDefine.SendGroupType when they
    ''' compare the result of WhatIsMySendGroup.
    ''' </summary>
    Public Enum SendGroupType
        All
        Scan
        Fax
    End Enum

#End Region

#Region " Const Declare "

    ''' <summary>
    ''' These indices are the sub-item positions used by CreateListColumns. Changing one moves that
    ''' column in the list view, and any code that reads sub-items by these constants moves with it.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4

#End Region

#Region " Validate & Count "

    ''' <summary>
    ''' Returns True when the key passes every check, and False with strErrorResource set to a
    ''' resource key otherwise. blnDoSendTypeNoneCheck switches on the color-model and None
    ''' send-mode checks. strUseBoxID, devDate and IsPrefixSuffix feed the box, certificate-expiry
    ''' and integrity checks.
    ''' </summary>
    Public Shared Function Validator(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, ByRef strErrorResource As String, _
                                     ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean

        ' Cleared first so that a value left over from a caller, such as ImportDataValidator
        ' reusing one variable across keys, cannot affect the result. The If that follows
        ' therefore always runs the integrity check.
        strErrorResource = ""
        'データの整合性チェック
        If strErrorResource = "" Then

            ' ErrorItem_ABBR and ErrorStatus are shared fields on Define.Validater and must be set
            ' before Execute. The later branches overwrite the same two fields, so the last
            ' failing check decides what they hold afterwards.
            Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.AbbrNo
            Define.Validater.ErrorStatus = ERR_STATUS.Necessary
            If Not Define.Validater.Execute(objProgramKey, IsPrefixSuffix) Then
                ' Only the first entry of ErrorLists is turned into a resource key. When Execute
                ' finds several problems, the caller sees just one of them.
                Dim objError As Define.ErrorListItem = CType(Define.Validater.ErrorLists(0), Define.ErrorListItem)
                strErrorResource = CValidateError.ToResource(objError.ErrorStatus, objError.ErrorFormatPatternValue)
            End If

            ' An integrity failure ends the method at once, so the model, send-mode and
            ' certificate checks below run only on keys that passed Execute.
            If strErrorResource <> "" Then Return False
        End If

        '******************************************************************************************************
        'SendType＝Noneはカメラ印刷仕様ではタブ非表示でユーザーはデータを削除することができないような仕様を
        'とっていたが、データ取込にてデータ上にSendType＝None情報が混在する場合がある
        'この状態で一覧に表示し、エラーとなる点を避けるために表示前にチェックし、エラーならエラーにする
        '******************************************************************************************************
        If blnDoSendTypeNoneCheck = True Then
            ' A Color target model with scan settings disabled fails immediately with
            ' Error_ModelTypeColor. Because this branch returns before the send-mode switch, the
            ' None and Box checks never run for such a key.
            If objProgramKey.WhatIsMyTargetModel() = TargetModelType.Color AndAlso objProgramKey.IsEnableScanSetting = False Then
                Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                strErrorResource = "Error_ModelTypeColor"
                Return False
            End If
        End If

        ' WhatIsMySendMode decides which extra check applies. Send modes other than Box and None
        ' add nothing here and go straight to the certificate step.
        Select Case objProgramKey.WhatIsMySendMode()
            Case SendModeType.Box
                ' The box check is skipped when strUseBoxID is empty. Otherwise CBool turns the
                ' string into the flag, so it must be text CBool accepts, such as True, False or a
                ' number. strErrorResource is passed along, and the certificate step below runs
                ' only if it is still empty afterwards.
                If strUseBoxID <> "" Then
                    CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, _
                                strErrorResource, CBool(strUseBoxID))
                End If
            Case SendModeType.None
                If blnDoSendTypeNoneCheck = True Then
                    ' The error is raised only when both communication and scan settings are
                    ' disabled. Unlike the color check this branch does not return; the key
                    ' reaches the final test with a non-empty resource key and gets False.
                    If objProgramKey.IsEnableCommunicationSetting = False And objProgramKey.IsEnableScanSetting = False Then
                        Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_NoneSendMode"
                    End If
                End If
        End Select

        ' The S/MIME expiry test runs only when no earlier step produced an error, and only for
        ' Email keys whose SmimeData is exactly "Exist".
        If strErrorResource = "" Then
            If objProgramKey.WhatIsMySendMode() = SendModeType.Email Then
                With objProgramKey.SendConfiguration.AddressInfo
                    If .SmimeData = "Exist" Then
                        ' The certificate is built from SmimeSetting.CertData outside the Try, so
                        ' a failure while constructing it propagates to the caller instead of
                        ' being handled here.
                        Dim objX509 As New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                        Try

                            ' Both strings go through CDate using the current culture, so devDate
                            ' must be in a form CDate parses. For example, a certificate expiring
                            ' one day before devDate fails with Error_SMime_File, while one
                            ' expiring on devDate itself passes because the comparison is strict.
                            If CDate(objX509.GetExpirationDateString) < CDate(devDate) Then
                                Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            objX509 = Nothing
                        End Try
                    End If
                End With
            End If
        End If
        ' True exactly when no step left a resource key in strErrorResource.
        Return ("" = strErrorResource)

    End Function

    '20120228 Add Start
    '20120216 データ取込時のデータ妥当性チェック機能をアドレス帳データClass(CProgramKey2)→PlugIn(CProgramKey)へ移管
    '取込処理への影響を抑えるため、移管前と同じ内容を移す。
    Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
        ' One variable is reused for every key; Validator clears it on entry, so nothing carries
        ' over between keys.
        Dim strErrorResource As String = ""
        'データの整合性チェック
        For Each objProgramKey As DataObjectV62.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                ' Only keys with IsEntry are checked, and the None/color check is switched off for
                ' imported data. A failing key is flagged OnError, while a passing key keeps
                ' whatever EditFlag it already had.
                If .IsEntry AndAlso Not (Validator(objProgramKey, strErrorResource, sUseBoxID, False, devDate, IsPrefixSuffix)) Then
                    .EditFlag = EEditFlag.OnError
                End If
            End With
        Next

    End Sub
    '20120228 Add End

    Public Shared Sub DataCount(ByVal objProgramKeyCollection As CProgramKeyCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

        'エラーカウント、エンプティカウント、エントリカウントはListコントロールの
        '中をループして計算することも可能だが、初期表示時にListが表示されなくても
        '正しくカウントするにはObjectを順にループする必要がある
        intEntryCount = 0
        ' All three outputs are reset before counting, so the caller's previous values never leak
        ' into the result.
        intEmptyCount = 0
        intErrorCount = 0
        'Listのデータをループして設定
        'objProgramKeyCollectionはListと同じCollectionを参照している
        For Each objProgramKey As DataObjectV62.Device.Address.CProgramKey In objProgramKeyCollection
            ' Only Appended, Registered and Modified keys count as entries. Every other flag,
            ' including Deleted, NotRegistered and OnError, lands in the empty count computed
            ' below.
            Select Case objProgramKey.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.Modified
                    intEntryCount += 1
            End Select
        Next
        ' The empty count is the remainder. For example, 20 keys of which 6 are Appended,
        ' Registered or Modified give an entry count of 6 and an empty count of 14.
        intEmptyCount = objProgramKeyCollection.Count - intEntryCount

    End Sub

#End Region

#Region " CreateList "

    ''' <summary>
    ''' Appends the send-mode names to strSendModeList in a fixed display order. Starting from
    ''' Nothing, the list has 12 entries, or 13 when IsSupportBox adds Box. If the caller passes an
    ''' array that already holds items, the names are appended after them.
    ''' </summary>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As GUI.CParameterInfo, ByVal strSendGroup As String, ByVal objDeviceInfo As DataObjectV62.CDevice)
        AddSendModeList(strSendModeList, "Email")
        AddSendModeList(strSendModeList, "Fax")
        AddSendModeList(strSendModeList, "Ftp")
        AddSendModeList(strSendModeList, "WebDav")
        AddSendModeList(strSendModeList, "Smb")
        AddSendModeList(strSendModeList, "IPAddressFax")
        AddSendModeList(strSendModeList, "SipFax")
        AddSendModeList(strSendModeList, "Ifax")
        ' Box is the only conditional mode; it sits between Ifax and Abbr, so the position of
        ' every later entry depends on box support.
        If objParameterInfo.IsSupportBox(objDeviceInfo) = True Then
            AddSendModeList(strSendModeList, "Box")
        End If
        AddSendModeList(strSendModeList, "Abbr")
        AddSendModeList(strSendModeList, "GroupAbbr")
        AddSendModeList(strSendModeList, "None")
        ' The final entry is an empty string, giving the list a blank choice after None.
        AddSendModeList(strSendModeList, "")
    End Sub

    ''' <summary>
    ''' Grows the array by one slot per call. For example, an array with UBound 2 becomes four
    ''' elements and the new name goes to index 3. ReDim Preserve copies the existing elements on
    ''' every call.
    ''' </summary>
    Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
        If strSendModeList Is Nothing Then
            ' A Nothing array has no UBound, so the first name creates a one-element array
            ' instead.
            ReDim strSendModeList(0)
            strSendModeList(0) = strSendMode
        Else
            Dim intRow As Integer = UBound(strSendModeList) + 1
            ReDim Preserve strSendModeList(intRow)
            strSendModeList(intRow) = strSendMode
        End If
    End Sub
#End Region

#Region "Change State Check"

    ''' <summary>
    ''' Thin wrappers that delegate to the collection's own IsEdited and IsError, so screen code can
    ''' ask through this helper class.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsEdited()
    End Function

    Public Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsError()
    End Function

#End Region

#Region " AbbrCheck "
    ''' <summary>
    ''' Unlinks every key whose send mode is Abbr and whose AbbrNo equals strAbbrNo. Each matching
    ''' key is reset with SetDefault(False), and its edit flag is then rewritten from the flag it
    ''' had before the reset. A non-numeric strAbbrNo leaves the collection untouched.
    ''' </summary>
    Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String)
        Dim objProgramKey As DataObjectV62.Device.Address.CProgramKey
        If IsNumeric(strAbbrNo) Then
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Both numbers go through CInt, so "007" and "7" match. A non-numeric AbbrNo
                    ' on an Abbr key throws here, because this method has no Catch.
                    If .WhatIsMySendMode = SendModeType.Abbr AndAlso CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                        ' The flag is saved before SetDefault(False), because the reset may change
                        ' EditFlag and the new flag must be derived from the old one.
                        Dim browsebefEditFlag As EEditFlag = .EditFlag
                        .SetDefault(False)
                        ' Registered keys become Deleted; every other state, including Appended and
                        ' Modified, becomes NotRegistered.
                        Select Case browsebefEditFlag
                            Case EEditFlag.Registered
                                .EditFlag = EEditFlag.Deleted
                            Case Else
                                .EditFlag = EEditFlag.NotRegistered
                        End Select
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any key still points at strAbbrNo, either directly through an Abbr key or
    ''' through a GroupAbbr key whose group, found in objGroupAbbrCollection, lists that number. A
    ''' non-numeric strAbbrNo returns False.
    ''' </summary>
    Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String, ByVal objGroupAbbrCollection As CGroupAbbrCollection) As Boolean
        Dim retFound As Boolean = False
        Try
            If IsNumeric(strAbbrNo) Then
                For Each objProgramKey As DataObjectV62.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' Direct Abbr links are tested first. Exit Try leaves both the loop and
                        ' the Try as soon as one match is found, so the remaining keys are not
                        ' examined.
                        If .WhatIsMySendMode = SendModeType.Abbr Then
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) <> CInt(strAbbrNo) Then
                            Else
                                retFound = True
                                Exit Try
                            End If
                        ElseIf .WhatIsMySendMode = SendModeType.GroupAbbr Then
                            Dim objTmpGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr = Nothing
                            ' The group is looked up by its number. When GetGroupAbbrFromNo
                            ' returns Nothing, the key is skipped as not linked.
                            objTmpGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                            If Not objTmpGroupAbbr Is Nothing Then
                                ' Scans the group's AbbrNoList from the last entry to the first;
                                ' the direction does not change the result, since any single match
                                ' returns True.
                                For intLoop As Integer = objTmpGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                    If CInt(objTmpGroupAbbr.AbbrNoList(intLoop)) = CInt(strAbbrNo) Then
                                        retFound = True
                                        Exit Try
                                    End If
                                Next
                            End If
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
        End Try
        Return retFound
    End Function
#End Region

#Region " GroupAbbrCheck "
    ''' <summary>
    ''' Same unlink-and-reset pattern as RemoveAbbrData, applied to GroupAbbr keys whose GroupAbbrNo
    ''' equals strGroupAbbrNo. Registered keys become Deleted and all others become NotRegistered
    ''' after SetDefault(False).
    ''' </summary>
    Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String)
        Dim objProgramKey As DataObjectV62.Device.Address.CProgramKey
        If IsNumeric(strGroupAbbrNo) Then
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Numbers are compared after CInt, so leading zeros do not prevent a match. A
                    ' non-numeric stored GroupAbbrNo throws here.
                    If .WhatIsMySendMode = SendModeType.GroupAbbr AndAlso CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                        Dim browsebefEditFlag As EEditFlag = .EditFlag
                        .SetDefault(False)
                        Select Case browsebefEditFlag
                            Case EEditFlag.Registered
                                .EditFlag = EEditFlag.Deleted
                            Case Else
                                .EditFlag = EEditFlag.NotRegistered
                        End Select
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' True when at least one GroupAbbr key uses strGroupAbbrNo. Unlike IsFoundLinkAbbrData, it
    ''' does not look inside groups, since only the group number itself is compared.
    ''' </summary>
    Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
        Dim retFound As Boolean = False
        Try
            If IsNumeric(strGroupAbbrNo) Then
                For Each objProgramKey As DataObjectV62.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = SendModeType.GroupAbbr AndAlso _
                            CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                            retFound = True
                            ' Exit For stops at the first match; retFound stays True and reaches
                            ' the Return below.
                            Exit For
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
        End Try
        Return retFound
    End Function
#End Region

#Region " ComboBoxListItem "

    ''' <summary>
    ''' Fax keys get the four fax resolutions and Scan keys the four dpi values. Any other send
    ''' group falls through both cases and receives an empty list.
    ''' </summary>
    Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList
        Dim arlItemList As New ArrayList

        Select Case objProgramKey.WhatIsMySendGroup
            Case DataObjectV62.Device.Common.CEnumDefine.SendGroupType.Fax
                With arlItemList
                    .Add(New CComboBoxListItem("Normal", GetResource("FaxType_Normal", "", "")))
                    .Add(New CComboBoxListItem("Fine", GetResource("FaxType_Fine", "", "")))
                    .Add(New CComboBoxListItem("SuperFine", GetResource("FaxType_SuperFine", "", "")))
                    .Add(New CComboBoxListItem("UltraSuperFine", GetResource("FaxType_UltraSuperFine", "", "")))
                End With
            Case DataObjectV62.Device.Common.CEnumDefine.SendGroupType.Scan
                With arlItemList
                    .Add(New CComboBoxListItem("Dpi200x200", GetResource("ScanType_Dpi_200_200", "", "")))
                    .Add(New CComboBoxListItem("Dpi300x300", GetResource("ScanType_Dpi_300_300", "", "")))
                    .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600", "", "")))
                End With
        End Select

        Return arlItemList

    End Function

    ''' <summary>
    ''' Builds the file-format choices from send group, send mode and, for network fax modes, the
    ''' target model. A send group other than Fax or Scan yields an empty list.
    ''' </summary>
    Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList
        Dim arlItemList As New ArrayList

        Select Case objProgramKey.WhatIsMySendGroup
            Case DataObjectV62.Device.Common.CEnumDefine.SendGroupType.Fax
                With arlItemList
                    'SIP_FAXはPDFも選択可能
                    Select Case objProgramKey.WhatIsMySendMode()
                        ' SipFax and IPAddressFax offer a single format: Pdf for a Color target
                        ' and Tiff for a Monochrome one. A target model that is neither adds
                        ' nothing, leaving the list empty.
                        Case SendModeType.SipFax, SendModeType.IPAddressFax
                            Select Case objProgramKey.WhatIsMyTargetModel
                                Case TargetModelType.Color
                                    .Add(New CComboBoxListItem("Pdf", GetResource("ScanFaxType_Pdf", "", "")))
                                Case TargetModelType.Monochrome
                                    .Add(New CComboBoxListItem("Tiff", GetResource("FaxIfaxType_Tiff", "", "")))
                            End Select
                        ' IFax offers only Tiff. The other Fax-group modes fall to Case Else and
                        ' get Pdf followed by Tiff.
                        Case SendModeType.IFax
                            .Add(New CComboBoxListItem("Tiff", GetResource("FaxIfaxType_Tiff", "", "")))
                        Case Else
                            .Add(New CComboBoxListItem("Pdf", GetResource("ScanFaxType_Pdf", "", "")))
                            .Add(New CComboBoxListItem("Tiff", GetResource("FaxIfaxType_Tiff", "", "")))
                    End Select
                End With

            Case DataObjectV62.Device.Common.CEnumDefine.SendGroupType.Scan
                With arlItemList
                    .Add(New CComboBoxListItem("Pdf", GetResource("ScanFaxType_Pdf", "", "")))
                    .Add(New CComboBoxListItem("CompactPdf", GetResource("ScanType_CompactPdf", "", "")))
                    .Add(New CComboBoxListItem("Jpeg", GetResource("ScanType_Jpeg", "", "")))
                    .Add(New CComboBoxListItem("Tiff", GetResource("FaxIfaxType_Tiff", "", "")))
                End With
        End Select

        Return arlItemList

    End Function

    ''' <summary>
    ''' Scan keys get nine original-image types ending in FieryScan; every other send group gets the
    ''' first four only (Text, TextPhoto, Photo, LowContrastOriginal).
    ''' </summary>
    Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            If objProgramKey.WhatIsMySendGroup = DataObjectV62.Device.Common.CEnumDefine.SendGroupType.Scan Then
                .Add(New CComboBoxListItem("Text", GetResource("OriginalImage_Text", "", "")))
                .Add(New CComboBoxListItem("TextPhoto", GetResource("OriginalImage_TextPhoto", "", "")))
                .Add(New CComboBoxListItem("Photo", GetResource("OriginalImage_Photo", "", "")))
                .Add(New CComboBoxListItem("LowContrastOriginal", GetResource("OriginalImage_LowContrastOriginal", "", "")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", GetResource("OriginalImage_TextPrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("PrintedPhoto", GetResource("OriginalImage_PrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("Map", GetResource("OriginalImage_Map", "", "")))
                .Add(New CComboBoxListItem("GenerationCopy", GetResource("OriginalImage_GenerationCopy", "", "")))
                .Add(New CComboBoxListItem("FieryScan", GetResource("OriginalImage_FieryScan", "", "")))
            Else
                .Add(New CComboBoxListItem("Text", GetResource("OriginalImage_Text", "", "")))
                .Add(New CComboBoxListItem("TextPhoto", GetResource("OriginalImage_TextPhoto", "", "")))
                .Add(New CComboBoxListItem("Photo", GetResource("OriginalImage_Photo", "", "")))
                .Add(New CComboBoxListItem("LowContrastOriginal", GetResource("OriginalImage_LowContrastOriginal", "", "")))
            End If

        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' FullColor and Grayscale are always offered; Black is added only for the Scan send group.
    ''' </summary>
    Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("FullColor", GetResource("Color_FullColor", "", "")))
            .Add(New CComboBoxListItem("Grayscale", GetResource("Color_Grayscale", "", "")))
            If objProgramKey.WhatIsMySendGroup = DataObjectV62.Device.Common.CEnumDefine.SendGroupType.Scan Then
                .Add(New CComboBoxListItem("Black", GetResource("Color_Black", "", "")))
            End If
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' The stored values run from 9 down to -9 in uneven steps (9, 6, 4, 2, 0 and the mirror), nine
    ''' entries in all. The value string, not the list position, is what gets saved.
    ''' </summary>
    Public Shared Function GetDensityItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("9", GetResource("Density_D4", "", "")))
            .Add(New CComboBoxListItem("6", GetResource("Density_D3", "", "")))
            .Add(New CComboBoxListItem("4", GetResource("Density_D2", "", "")))
            .Add(New CComboBoxListItem("2", GetResource("Density_D1", "", "")))
            .Add(New CComboBoxListItem("0", GetResource("Density_N", "", "")))
            .Add(New CComboBoxListItem("-2", GetResource("Density_L1", "", "")))
            .Add(New CComboBoxListItem("-4", GetResource("Density_L2", "", "")))
            .Add(New CComboBoxListItem("-6", GetResource("Density_L3", "", "")))
            .Add(New CComboBoxListItem("-9", GetResource("Density_L4", "", "")))
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' Nine back-density values from -2 to 6. The range is not centred on zero: two steps on one
    ''' side of the N entry and six on the other.
    ''' </summary>
    Public Shared Function GetBackDensityItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("-2", GetResource("BackDensity_D2", "", "")))
            .Add(New CComboBoxListItem("-1", GetResource("BackDensity_D1", "", "")))
            .Add(New CComboBoxListItem("0", GetResource("BackDensity_N", "", "")))
            .Add(New CComboBoxListItem("1", GetResource("BackDensity_L1", "", "")))
            .Add(New CComboBoxListItem("2", GetResource("BackDensity_L2", "", "")))
            .Add(New CComboBoxListItem("3", GetResource("BackDensity_L3", "", "")))
            .Add(New CComboBoxListItem("4", GetResource("BackDensity_L4", "", "")))
            .Add(New CComboBoxListItem("5", GetResource("BackDensity_L5", "", "")))
            .Add(New CComboBoxListItem("6", GetResource("BackDensity_L6", "", "")))
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' Nine symmetric values from -4 to 4, reusing the BackDensity resource texts. The D3 and D4
    ''' keys appear here but not in GetBackDensityItemList.
    ''' </summary>
    Public Shared Function GetColorGroundRemovalItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("-4", GetResource("BackDensity_D4", "", "")))
            .Add(New CComboBoxListItem("-3", GetResource("BackDensity_D3", "", "")))
            .Add(New CComboBoxListItem("-2", GetResource("BackDensity_D2", "", "")))
            .Add(New CComboBoxListItem("-1", GetResource("BackDensity_D1", "", "")))
            .Add(New CComboBoxListItem("0", GetResource("BackDensity_N", "", "")))
            .Add(New CComboBoxListItem("1", GetResource("BackDensity_L1", "", "")))
            .Add(New CComboBoxListItem("2", GetResource("BackDensity_L2", "", "")))
            .Add(New CComboBoxListItem("3", GetResource("BackDensity_L3", "", "")))
            .Add(New CComboBoxListItem("4", GetResource("BackDensity_L4", "", "")))
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' Nineteen brightness values from -9 to 9 in steps of 1. Resource keys use M for the negative
    ''' side and P for the positive side.
    ''' </summary>
    Public Shared Function GetBrightnessItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("-9", GetResource("Brightness_M9", "", "")))
            .Add(New CComboBoxListItem("-8", GetResource("Brightness_M8", "", "")))
            .Add(New CComboBoxListItem("-7", GetResource("Brightness_M7", "", "")))
            .Add(New CComboBoxListItem("-6", GetResource("Brightness_M6", "", "")))
            .Add(New CComboBoxListItem("-5", GetResource("Brightness_M5", "", "")))
            .Add(New CComboBoxListItem("-4", GetResource("Brightness_M4", "", "")))
            .Add(New CComboBoxListItem("-3", GetResource("Brightness_M3", "", "")))
            .Add(New CComboBoxListItem("-2", GetResource("Brightness_M2", "", "")))
            .Add(New CComboBoxListItem("-1", GetResource("Brightness_M1", "", "")))
            .Add(New CComboBoxListItem("0", GetResource("Brightness_0", "", "")))
            .Add(New CComboBoxListItem("1", GetResource("Brightness_P1", "", "")))
            .Add(New CComboBoxListItem("2", GetResource("Brightness_P2", "", "")))
            .Add(New CComboBoxListItem("3", GetResource("Brightness_P3", "", "")))
            .Add(New CComboBoxListItem("4", GetResource("Brightness_P4", "", "")))
            .Add(New CComboBoxListItem("5", GetResource("Brightness_P5", "", "")))
            .Add(New CComboBoxListItem("6", GetResource("Brightness_P6", "", "")))
            .Add(New CComboBoxListItem("7", GetResource("Brightness_P7", "", "")))
            .Add(New CComboBoxListItem("8", GetResource("Brightness_P8", "", "")))
            .Add(New CComboBoxListItem("9", GetResource("Brightness_P9", "", "")))
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' Seven sharpness values in steps of 3 (-9 to 9). The resource keys number the steps 1 to 3,
    ''' so a stored value of 6 shows the P2 text.
    ''' </summary>
    Public Shared Function GetSharpnessItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("-9", GetResource("Sharpness_M3", "", "")))
            .Add(New CComboBoxListItem("-6", GetResource("Sharpness_M2", "", "")))
            .Add(New CComboBoxListItem("-3", GetResource("Sharpness_M1", "", "")))
            .Add(New CComboBoxListItem("0", GetResource("Sharpness_0", "", "")))
            .Add(New CComboBoxListItem("3", GetResource("Sharpness_P1", "", "")))
            .Add(New CComboBoxListItem("6", GetResource("Sharpness_P2", "", "")))
            .Add(New CComboBoxListItem("9", GetResource("Sharpness_P3", "", "")))
        End With

        Return arlItemList

    End Function

    '暗号化レベル 対応
    Public Shared Function GetEncipherLevelItemList() As ArrayList
        ' Offers Level1 and Level3 only; no Level2 entry is built here.
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("Level1", GetResource("EncipherLevel_Level1", "", "")))
            .Add(New CComboBoxListItem("Level3", GetResource("EncipherLevel_Level3", "", "")))
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' Four levels, Type1, Type2, Type3 and Type5; Type4 is not offered by this list.
    ''' </summary>
    Public Shared Function GetPermitChangeLevelItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("Type1", GetResource("PermitChangeLevel_Type1", "", "")))
            .Add(New CComboBoxListItem("Type2", GetResource("PermitChangeLevel_Type2", "", "")))
            .Add(New CComboBoxListItem("Type3", GetResource("PermitChangeLevel_Type3", "", "")))
            .Add(New CComboBoxListItem("Type5", GetResource("PermitChangeLevel_Type5", "", "")))
        End With

        Return arlItemList

    End Function


    'Date Stamp 関連
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampComDateTypeItemList() As ArrayList
        ' The display order is Date1, Date4, Date2, Date5, Date3. Only the order differs from the
        ' numbering, and each entry still stores its own value string.
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("Date1", GetResource("DateStampComDateType1", "", "")))
            .Add(New CComboBoxListItem("Date4", GetResource("DateStampComDateType4", "", "")))
            .Add(New CComboBoxListItem("Date2", GetResource("DateStampComDateType2", "", "")))
            .Add(New CComboBoxListItem("Date5", GetResource("DateStampComDateType5", "", "")))
            .Add(New CComboBoxListItem("Date3", GetResource("DateStampComDateType3", "", "")))
        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("Off", GetResource("DateStampComTimeTypeOff", "", "")))
            .Add(New CComboBoxListItem("Time1", GetResource("DateStampComTimeType1", "", "")))
            .Add(New CComboBoxListItem("Time2", GetResource("DateStampComTimeType2", "", "")))
        End With

        Return arlItemList

    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList
        ' Values are CStr(False) and CStr(True), i.e. "False" and "True", so the saved setting is
        ' a Boolean in text form.
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem(CStr(False), GetResource("DateStampOnly1stPage_False", "", "")))
            .Add(New CComboBoxListItem(CStr(True), GetResource("DateStampOnly1stPage_True", "", "")))

        End With

        Return arlItemList

    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampComColorTypeItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            .Add(New CComboBoxListItem("Black", GetResource("DateStampComColorBlack", "", "")))
            .Add(New CComboBoxListItem("Red", GetResource("DateStampComColorRed", "", "")))
            .Add(New CComboBoxListItem("Blue", GetResource("DateStampComColorBlue", "", "")))

            .Add(New CComboBoxListItem("Green", GetResource("DateStampComColorGreen", "", "")))
            .Add(New CComboBoxListItem("Yellow", GetResource("DateStampComColorYellow", "", "")))
            .Add(New CComboBoxListItem("Cyan", GetResource("DateStampComColorCyan", "", "")))
            .Add(New CComboBoxListItem("Magenta", GetResource("DateStampComColorMagenta", "", "")))
        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("Point8", GetResource("DateStampComCharacterSizePoint8", "", "")))
            .Add(New CComboBoxListItem("Point10", GetResource("DateStampComCharacterSizePoint10", "", "")))
            .Add(New CComboBoxListItem("Point12", GetResource("DateStampComCharacterSizePoint12", "", "")))
            .Add(New CComboBoxListItem("Point14", GetResource("DateStampComCharacterSizePoint14", "", "")))
        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリスト作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
        ' The comparison with "Japan" is exact and case-sensitive; any other text, including
        ' "japan", selects the _Abroad texts. A Nothing MarketArea throws at Equals. The resource
        ' keys are the PageStamp ones, so both stamp kinds show the same font texts.
        Dim arlItemList As New ArrayList
        With arlItemList


            If MarketArea.Equals("Japan") Then
                .Add(New CComboBoxListItem("Serif", GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                .Add(New CComboBoxListItem("SunSerif", GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
            Else
                .Add(New CComboBoxListItem("Serif", GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                .Add(New CComboBoxListItem("SunSerif", GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
            End If

        End With

        Return arlItemList

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampPositionItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            .Add(New CComboBoxListItem("LeftTop", GetResource("DateStampComPositionLeftTop", "", "")))
            .Add(New CComboBoxListItem("CenterTop", GetResource("DateStampComPositionCenterTop", "", "")))
            .Add(New CComboBoxListItem("RightTop", GetResource("DateStampComPositionRightTop", "", "")))
            .Add(New CComboBoxListItem("LeftCenter", GetResource("DateStampComPositionLeftCenter", "", "")))
            .Add(New CComboBoxListItem("CenterCenter", GetResource("DateStampComPositionCenterCenter", "", "")))
            .Add(New CComboBoxListItem("RightCenter", GetResource("DateStampComPositionRightCenter", "", "")))
            .Add(New CComboBoxListItem("LeftBottom", GetResource("DateStampComPositionLeftBottom", "", "")))
            .Add(New CComboBoxListItem("CenterBottom", GetResource("DateStampComPositionCenterBottom", "", "")))
            .Add(New CComboBoxListItem("RightBottom", GetResource("DateStampComPositionRightBottom", "", "")))

        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' The "no direction" entry stores CStr(False), i.e. "False", next to the Left and
            ' Right values.
            .Add(New CComboBoxListItem(CStr(False), GetResource("DateStampComHorizontalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Left", GetResource("DateStampComHorizontalDirectionLeft", "", "")))
            .Add(New CComboBoxListItem("Right", GetResource("DateStampComHorizontalDirectionRight", "", "")))
        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Combo Boxアイテムリストの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' The "no direction" entry stores "False", as in the horizontal list.
            .Add(New CComboBoxListItem(CStr(False), GetResource("DateStampComVerticalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Top", GetResource("DateStampComVerticalDirectionTop", "", "")))
            .Add(New CComboBoxListItem("Bottom", GetResource("DateStampComHorizontalDirectionBottom", "", "")))
        End With

        Return arlItemList

    End Function

    'Page Stamp 関連
    Public Shared Function GetPageStampStartPrintItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Start from page stores "False" and start from chapter stores "True"; the setting is
            ' saved as a Boolean in text form.
            .Add(New CComboBoxListItem(CStr(False), GetResource("PageStampStartPage", "", "")))
            .Add(New CComboBoxListItem(CStr(True), GetResource("PageStampStartChapter", "", "")))
        End With

        Return arlItemList


    End Function

    Public Shared Function GetPageStampTypeItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Same interleaved order as the date-stamp types: Page1, Page4, Page2, Page5, Page3.
            .Add(New CComboBoxListItem("Page1", GetResource("PageStampComDatePage1", "", "")))
            .Add(New CComboBoxListItem("Page4", GetResource("PageStampComDatePage4", "", "")))
            .Add(New CComboBoxListItem("Page2", GetResource("PageStampComDatePage2", "", "")))
            .Add(New CComboBoxListItem("Page5", GetResource("PageStampComDatePage5", "", "")))
            .Add(New CComboBoxListItem("Page3", GetResource("PageStampComDatePage3", "", "")))

        End With

        Return arlItemList


    End Function

    Public Shared Function GetPageStampCoverItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Three cover choices, On, FrontOff and None, stored under those names.
            .Add(New CComboBoxListItem("On", GetResource("PageStampComStampCoverOn", "", "")))
            .Add(New CComboBoxListItem("FrontOff", GetResource("PageStampComStampCoverFrontOff", "", "")))
            .Add(New CComboBoxListItem("None", GetResource("PageStampComStampCoverNone", "", "")))
        End With

        Return arlItemList


    End Function
    Public Shared Function GetPageStampCopyInsertItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Three copy-insert choices, On, Off and Skip, stored under those names.
            .Add(New CComboBoxListItem("On", GetResource("PageStampComStampCopyInsertOn", "", "")))
            .Add(New CComboBoxListItem("Off", GetResource("PageStampComStampCopyInsertOff", "", "")))
            .Add(New CComboBoxListItem("Skip", GetResource("PageStampComStampCopyInsertSkip", "", "")))
        End With

        Return arlItemList

    End Function


    Public Shared Function GetPageStampComColorTypeItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Seven colors in the same order as the date-stamp and stamp color lists, with
            ' PageStamp resource texts.
            .Add(New CComboBoxListItem("Black", GetResource("PageStampComColorBlack", "", "")))
            .Add(New CComboBoxListItem("Red", GetResource("PageStampComColorRed", "", "")))
            .Add(New CComboBoxListItem("Blue", GetResource("PageStampComColorBlue", "", "")))
            .Add(New CComboBoxListItem("Green", GetResource("PageStampComColorGreen", "", "")))
            .Add(New CComboBoxListItem("Yellow", GetResource("PageStampComColorYellow", "", "")))
            .Add(New CComboBoxListItem("Cyan", GetResource("PageStampComColorCyan", "", "")))
            .Add(New CComboBoxListItem("Magenta", GetResource("PageStampComColorMagenta", "", "")))
        End With

        Return arlItemList

    End Function

    Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Four sizes from Point8 to Point14 in steps of two points.
            .Add(New CComboBoxListItem("Point8", GetResource("PageStampComCharacterSizePoint8", "", "")))
            .Add(New CComboBoxListItem("Point10", GetResource("PageStampComCharacterSizePoint10", "", "")))

            .Add(New CComboBoxListItem("Point12", GetResource("PageStampComCharacterSizePoint12", "", "")))
            .Add(New CComboBoxListItem("Point14", GetResource("PageStampComCharacterSizePoint14", "", "")))
        End With

        Return arlItemList

    End Function

    Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList

            ' Exact, case-sensitive match on "Japan" picks the Japan texts; any other area gets
            ' the Abroad texts. A Nothing MarketArea throws.
            If MarketArea.Equals("Japan") Then
                .Add(New CComboBoxListItem("Serif", GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                .Add(New CComboBoxListItem("SunSerif", GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
            Else
                .Add(New CComboBoxListItem("Serif", GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                .Add(New CComboBoxListItem("SunSerif", GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
            End If

        End With

        Return arlItemList

    End Function

    Public Shared Function GetPageStampPositionItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' Nine positions on a 3 by 3 grid, listed row by row from top-left to bottom-right.
            .Add(New CComboBoxListItem("LeftTop", GetResource("PageStampComPositionLeftTop", "", "")))
            .Add(New CComboBoxListItem("CenterTop", GetResource("PageStampComPositionCenterTop", "", "")))
            .Add(New CComboBoxListItem("RightTop", GetResource("PageStampComPositionRightTop", "", "")))
            .Add(New CComboBoxListItem("LeftCenter", GetResource("PageStampComPositionLeftCenter", "", "")))
            .Add(New CComboBoxListItem("CenterCenter", GetResource("PageStampComPositionCenterCenter", "", "")))
            .Add(New CComboBoxListItem("RightCenter", GetResource("PageStampComPositionRightCenter", "", "")))
            .Add(New CComboBoxListItem("LeftBottom", GetResource("PageStampComPositionLeftBottom", "", "")))
            .Add(New CComboBoxListItem("CenterBottom", GetResource("PageStampComPositionCenterBottom", "", "")))
            .Add(New CComboBoxListItem("RightBottom", GetResource("PageStampComPositionRightBottom", "", "")))
        End With

        Return arlItemList

    End Function


    Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' The "no direction" entry stores "False".
            .Add(New CComboBoxListItem(CStr(False), GetResource("PageStampComHorizontalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Left", GetResource("PageStampComHorizontalDirectionLeft", "", "")))
            .Add(New CComboBoxListItem("Right", GetResource("PageStampComHorizontalDirectionRight", "", "")))
        End With

        Return arlItemList

    End Function


    Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' The "no direction" entry stores "False".
            .Add(New CComboBoxListItem(CStr(False), GetResource("PageStampComVerticalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Top", GetResource("PageStampComVerticalDirectionTop", "", "")))
            .Add(New CComboBoxListItem("Bottom", GetResource("PageStampComHorizontalDirectionBottom", "", "")))
        End With

        Return arlItemList

    End Function


    'Sample関連
    Public Shared Function GetStampTypeItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' Eight fixed stamp types, Stamp1 to Stamp8, in numeric order.
            .Add(New CComboBoxListItem("Stamp1", GetResource("StampComStampTypeStamp1", "", "")))
            .Add(New CComboBoxListItem("Stamp2", GetResource("StampComStampTypeStamp2", "", "")))
            .Add(New CComboBoxListItem("Stamp3", GetResource("StampComStampTypeStamp3", "", "")))
            .Add(New CComboBoxListItem("Stamp4", GetResource("StampComStampTypeStamp4", "", "")))
            .Add(New CComboBoxListItem("Stamp5", GetResource("StampComStampTypeStamp5", "", "")))
            .Add(New CComboBoxListItem("Stamp6", GetResource("StampComStampTypeStamp6", "", "")))
            .Add(New CComboBoxListItem("Stamp7", GetResource("StampComStampTypeStamp7", "", "")))
            .Add(New CComboBoxListItem("Stamp8", GetResource("StampComStampTypeStamp8", "", "")))
        End With

        Return arlItemList


    End Function


    Public Shared Function GetStampComColorTypeItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' Seven colors with the Stamp resource texts, matching the page and date stamp color
            ' order.
            .Add(New CComboBoxListItem("Black", GetResource("StampComColorBlack", "", "")))
            .Add(New CComboBoxListItem("Red", GetResource("StampComColorRed", "", "")))
            .Add(New CComboBoxListItem("Blue", GetResource("StampComColorBlue", "", "")))
            .Add(New CComboBoxListItem("Green", GetResource("StampComColorGreen", "", "")))
            .Add(New CComboBoxListItem("Yellow", GetResource("StampComColorYellow", "", "")))
            .Add(New CComboBoxListItem("Cyan", GetResource("StampComColorCyan", "", "")))
            .Add(New CComboBoxListItem("Magenta", GetResource("StampComColorMagenta", "", "")))
        End With

        Return arlItemList


    End Function


    Public Shared Function GetStampOnly1stPageItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' Stores "False" or "True" as text.
            .Add(New CComboBoxListItem(CStr(False), GetResource("StampOnly1stPage_False", "", "")))
            .Add(New CComboBoxListItem(CStr(True), GetResource("StampOnly1stPage_True", "", "")))
        End With

        Return arlItemList

    End Function


    Public Shared Function GetStampCharacterSizeItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' Two sizes only, Large and Small.
            .Add(New CComboBoxListItem("Large", GetResource("StampComCharacterSizeLarge", "", "")))
            .Add(New CComboBoxListItem("Small", GetResource("StampComCharacterSizeSmall", "", "")))

        End With

        Return arlItemList


    End Function

    Public Shared Function GetStampPositionItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' Nine positions on a 3 by 3 grid in row order, as in the page-stamp list.
            .Add(New CComboBoxListItem("LeftTop", GetResource("StampComPositionLeftTop", "", "")))
            .Add(New CComboBoxListItem("CenterTop", GetResource("StampComPositionCenterTop", "", "")))
            .Add(New CComboBoxListItem("RightTop", GetResource("StampComPositionRightTop", "", "")))
            .Add(New CComboBoxListItem("LeftCenter", GetResource("StampComPositionLeftCenter", "", "")))
            .Add(New CComboBoxListItem("CenterCenter", GetResource("StampComPositionCenterCenter", "", "")))
            .Add(New CComboBoxListItem("RightCenter", GetResource("StampComPositionRightCenter", "", "")))
            .Add(New CComboBoxListItem("LeftBottom", GetResource("StampComPositionLeftBottom", "", "")))
            .Add(New CComboBoxListItem("CenterBottom", GetResource("StampComPositionCenterBottom", "", "")))
            .Add(New CComboBoxListItem("RightBottom", GetResource("StampComPositionRightBottom", "", "")))
        End With

        Return arlItemList


    End Function


    Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' The "no direction" entry stores "False".
            .Add(New CComboBoxListItem(CStr(False), GetResource("StampComHorizontalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Left", GetResource("StampComHorizontalDirectionLeft", "", "")))
            .Add(New CComboBoxListItem("Right", GetResource("StampComHorizontalDirectionRight", "", "")))
        End With

        Return arlItemList


    End Function


    Public Shared Function GetStampVerticalDirectionItemList() As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' The "no direction" entry stores "False".
            .Add(New CComboBoxListItem(CStr(False), GetResource("StampComVerticalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Top", GetResource("StampComVerticalDirectionTop", "", "")))
            .Add(New CComboBoxListItem("Bottom", GetResource("StampComHorizontalDirectionBottom", "", "")))
        End With

        Return arlItemList


    End Function

    '共通 関連
    Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
        ' FixedStamp is always the first entry; UserStamp is added only when IsEntriedUserStamp is
        ' True.
        Dim arlItemList As New ArrayList
        With arlItemList
            .Add(New CComboBoxListItem("FixedStamp", GetResource("StampTypeSelectFixedStamp", "", "")))
            If IsEntriedUserStamp Then .Add(New CComboBoxListItem("UserStamp", GetResource("StampTypeSelectUserStamp", "", "")))
        End With
        Return arlItemList
    End Function

    '登録済みのユーザースタンプを一覧アイテムとして返す
    Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As CFileListStamp) As ArrayList
        ' One entry per registered stamp whose Entry reads "true" in any letter case. The stored
        ' value is DownloadFileID and the text joins ID and name. For example, ID "3" with name
        ' "Logo" shows as "3 | Logo". An Entry of Nothing throws at ToLower.
        Dim arlItemList As New ArrayList
        For intLoop As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
            If objFileListStamp.RegistFileStampList(intLoop).Entry.ToLower() = CStr(True).ToLower() Then
                Dim strStampName As String = ""
                strStampName = objFileListStamp.RegistFileStampList(intLoop).DownloadFileID & " | " & _
                                objFileListStamp.RegistFileStampList(intLoop).Name
                With arlItemList
                    .Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList(intLoop).DownloadFileID, strStampName))
                End With
            End If
        Next
        Return arlItemList
    End Function


    '特殊原稿設定値
    Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                                    ByVal myDeviceInfo As DataObjectV62.CDevice) As ArrayList
        ' MixedSameWidth, MixedDiffWidth and ZFold are always offered. LongOrigin is offered for
        ' every send mode except Smb on the two no-HDD model types (S0_Solution_With_No_Hdd and
        ' P0_Performance_With_No_Hdd).
        Dim arlItemList As New ArrayList
        Dim myModelType As DataObjectV62.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        With arlItemList
            .Add(New CComboBoxListItem("MixedSameWidth", GetResource("SpacialOrigin_MixedSameWidth", "", "")))
            .Add(New CComboBoxListItem("MixedDiffWidth", GetResource("SpacialOrigin_MixedDiffWidth", "", "")))
            .Add(New CComboBoxListItem("ZFold", GetResource("SpacialOrigin_Zfold", "", "")))
            If (objProgramKey.WhatIsMySendMode = SendModeType.Smb) Then
                If myModelType <> DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd AndAlso _
                                            myModelType <> DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd Then
                    .Add(New CComboBoxListItem("LongOrigin", GetResource("SpacialOrigin_LongOrigin", "", "")))
                End If
            Else
                .Add(New CComboBoxListItem("LongOrigin", GetResource("SpacialOrigin_LongOrigin", "", "")))
            End If
        End With
        Return arlItemList


    End Function


    'スキャン解像度設定値
    'Mosel,Geminiとの兼ね合いにより フラグループ　の条件分岐解消のため作成
    'IsEnablePageMergeEmailSwitch,IsFileTypeNoLicenceCompact　の両設定値を個別確認し判定処理に取り込み
    'ファイル形式がPDFコンパクトであり、一部を除くMOSELであればMosel解像度(400dpi・600dpi)を返す
    Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                                      ByVal myDeviceInfo As DataObjectV62.CDevice) As ArrayList
        ' Resolutions 200 and 300 are always offered. Whether 400 and 600 follow depends on the
        ' key's current FileFormat, the device model type and the device's IsFileTypeNoLicence
        ' flag.
        Dim arlItemList As New ArrayList
        Dim myFileFormat As String = objProgramKey.ScanConfiguration.FileFormat
        Dim myModelType As DataObjectV62.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        Dim IsEnablePageMergeEmailSwitch As Boolean
        Dim IsFileTypeNoLicenceCompact As Boolean
        Dim IsHighlyEfficientPdfNoLicence As Boolean
        With arlItemList
            .Add(New CComboBoxListItem("Dpi200x200", GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
            .Add(New CComboBoxListItem("Dpi300x300", GetResource("ScanType_Dpi_300_300_Mosel", "", "")))
            ' For CompactPdf, 400 and 600 require both a model that is not one of the two no-HDD
            ' types and IsFileTypeNoLicence set. For example, a P0 model gives only the two low
            ' resolutions even when the licence flag is True.
            If myFileFormat.Equals("CompactPdf") Then
                IsEnablePageMergeEmailSwitch = (myModelType = DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd Or myModelType = DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd)
                IsFileTypeNoLicenceCompact = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If Not IsEnablePageMergeEmailSwitch And IsFileTypeNoLicenceCompact Then
                    .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                IsHighlyEfficientPdfNoLicence = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If IsHighlyEfficientPdfNoLicence Then
                    .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            Else
                .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
            End If
        End With
        Return arlItemList
    End Function

    '********************サーバ取込によるデータ取込時の対応
    'スキャン解像度設定値
    'Mosel,Geminiとの兼ね合いにより フラグループ　の条件分岐解消のため作成
    'IsEnablePageMergeEmailSwitch,IsFileTypeNoLicenceCompact　の両設定値を個別確認し判定処理に取り込み
    'ファイル形式がPDFコンパクトであり、一部を除くMOSELであればMosel解像度(400dpi・600dpi)を返す
    Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                                      ByVal myDeviceInfo As DataObjectV62.CDevice, ByVal myFileFormat As String) As ArrayList
        ' Same rules as the overload above, but the format is taken from myFileFormat instead of
        ' objProgramKey.ScanConfiguration.FileFormat. This lets imported data be judged against a
        ' format the key does not yet hold. A Nothing myFileFormat throws at Equals.
        Dim arlItemList As New ArrayList
        Dim myModelType As DataObjectV62.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        Dim IsEnablePageMergeEmailSwitch As Boolean
        Dim IsFileTypeNoLicenceCompact As Boolean
        Dim IsHighlyEfficientPdfNoLicence As Boolean
        With arlItemList
            .Add(New CComboBoxListItem("Dpi200x200", GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
            .Add(New CComboBoxListItem("Dpi300x300", GetResource("ScanType_Dpi_300_300_Mosel", "", "")))
            If myFileFormat.Equals("CompactPdf") Then
                IsEnablePageMergeEmailSwitch = (myModelType = DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd Or myModelType = DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd)
                IsFileTypeNoLicenceCompact = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If Not IsEnablePageMergeEmailSwitch And IsFileTypeNoLicenceCompact Then
                    .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                IsHighlyEfficientPdfNoLicence = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If IsHighlyEfficientPdfNoLicence Then
                    .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            Else
                .Add(New CComboBoxListItem("Dpi400x400", GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi600x600", GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
            End If
        End With
        Return arlItemList
    End Function

    Public Shared Function GetFaxResolutionMoselItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList
        ' Four fixed fax resolutions from Normal to UltraSuperFine, independent of the key.
        Dim arlItemList As New ArrayList
        With arlItemList
            .Add(New CComboBoxListItem("Normal", GetResource("ScanType_Dpi_Normal", "", "")))
            .Add(New CComboBoxListItem("Fine", GetResource("ScanType_Dpi_Fine", "", "")))
            .Add(New CComboBoxListItem("SuperFine", GetResource("ScanType_Dpi_SuperFine", "", "")))
            .Add(New CComboBoxListItem("UltraSuperFine", GetResource("ScanType_Dpi_UltraSuperFine", "", "")))
        End With

        Return arlItemList
    End Function


    'MyOriginal
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 原稿種類アイテムを返す
    ''' </summary>
    ''' <param name="objProgramKey">アドレスデータオブジェクト</param>
    ''' <param name="IsSupportCustomDocumentMode">Moselカスタムモードボタン 対応情報</param>
    ''' <returns>原稿種類アイテムリスト</returns>
    ''' <remarks>アドレス、ボックス設定の「初期原稿種類」「初期カラー」 複数リストデータ を取得する際に使用する。</remarks>
    Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                                         ByVal IsSupportCustomDocumentMode As Boolean) As ArrayList
        ' Seven base image types are always offered. Custom is added when
        ' IsSupportCustomDocumentMode is True.
        Dim arlItemList As New ArrayList
        With arlItemList
            .Add(New CComboBoxListItem("Text", GetResource("OriginalImage_Text", "", "")))
            .Add(New CComboBoxListItem("TextPhoto", GetResource("OriginalImage_TextPhoto", "", "")))
            .Add(New CComboBoxListItem("Photo", GetResource("OriginalImage_Photo", "", "")))
            .Add(New CComboBoxListItem("LowContrastOriginal", GetResource("OriginalImage_LowContrastOriginal", "", "")))
            .Add(New CComboBoxListItem("TextPrintedPhoto", GetResource("OriginalImage_TextPrintedPhoto", "", "")))
            .Add(New CComboBoxListItem("PrintedPhoto", GetResource("OriginalImage_PrintedPhoto", "", "")))
            .Add(New CComboBoxListItem("GenerationCopy", GetResource("OriginalImage_GenerationCopy", "", "")))
            If IsSupportCustomDocumentMode Then
                .Add(New CComboBoxListItem("Custom", GetResource("OriginalImage_Custom", "", "")))
            End If
            ' FieryScan is added only when the key already holds FieryScan, so a key set to it
            ' keeps a matching entry while other keys are not offered it. A Nothing Type throws at
            ' Equals.
            If objProgramKey.ScanConfiguration.OriginalImage.Type.Equals("FieryScan") Then
                .Add(New CComboBoxListItem("FieryScan", GetResource("OriginalImage_FieryScan", "", "")))
            End If
        End With
        Return arlItemList
    End Function

    Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList
        ' Always three entries, FullColor, Grayscale and Black; unlike GetAutoColorItemList, the
        ' send group is not consulted.
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("FullColor", GetResource("Color_FullColor", "", "")))
            .Add(New CComboBoxListItem("Grayscale", GetResource("Color_Grayscale", "", "")))
            .Add(New CComboBoxListItem("Black", GetResource("Color_Black", "", "")))

        End With

        Return arlItemList

    End Function


    'スキャン ファイル形式
    Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                                      ByVal isCompactXPS As Boolean, _
                                                      ByVal IsHighiyEfficient As Boolean, _
                                                      ByVal myDeviceInfo As DataObjectV62.CDevice) As ArrayList

        ' Builds the scan file-format list. Pdf, CompactPdf, Jpeg, Tiff and OfficeOpenXml are
        ' always present. Xps and CompactXps require a model other than the two no-HDD types plus
        ' IsFileTypeNoLicence, and CompactXps also needs isCompactXPS. Docx and Xlsx require
        ' IsHighiyEfficient and a P1 model. For example, a P1 model with the licence and both
        ' flags gives nine entries, while an S0 model gives five.
        Dim arlItemList As New ArrayList
        Dim myModelType As DataObjectV62.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType

        With arlItemList
            ' PDFは最上位にある
            .Add(New CComboBoxListItem("Pdf", GetResource("ScanFaxType_Pdf", "", "")))
            .Add(New CComboBoxListItem("CompactPdf", GetResource("ScanType_CompactPdf", "", "")))
            'Jpegは必須
            .Add(New CComboBoxListItem("Jpeg", GetResource("ScanType_Jpeg", "", "")))

            'Tiffは必須
            .Add(New CComboBoxListItem("Tiff", GetResource("FaxIfaxType_Tiff", "", "")))
            'Xpsは PageWide,Gemini以外 かつ ライセンス設定がある場合に表示
            If myModelType <> DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd And _
               myModelType <> DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd And _
               myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                ' Xps appears only when the model is not a no-HDD type and the device reports
                ' IsFileTypeNoLicence.
                .Add(New CComboBoxListItem("Xps", GetResource("ScanFaxType_Xps", "", "")))
            End If

            'compactXPS
            If isCompactXPS = True AndAlso _
               (myModelType <> DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd And _
                myModelType <> DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd And _
                myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence) Then
                .Add(New CComboBoxListItem("CompactXps", GetResource("ScanFaxType_Compact_Xps", "", "")))
            End If

            'OfficeOpenXml
            .Add(New CComboBoxListItem("OfficeOpenXml", GetResource("ScanFaxType_OfficeOpenXml", "", "")))
            ' Docx and Xlsx need IsHighiyEfficient and the P1_Performance_With_Hdd model; any
            ' other model type gets neither entry.
            If IsHighiyEfficient = True Then
                If myModelType = DataObjectV62.CDevice.DeviceModelType.P1_Performance_With_Hdd Then
                    .Add(New CComboBoxListItem("Docx", GetResource("ScanFaxType_Docx", "", "")))
                    .Add(New CComboBoxListItem("Xlsx", GetResource("ScanFaxType_Xlsx", "", "")))
                End If
            End If
        End With
        Return arlItemList
    End Function


    'スキャン ファイル形式　　CompactPDFを表示しない設定
    Public Shared Function GetFileFormatMoselItemList_NoCompactPdf(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                                  ByVal isCompactXPS As Boolean, _
                                                  ByVal IsHighiyEfficient As Boolean, _
                                                  ByVal myDeviceInfo As DataObjectV62.CDevice) As ArrayList

        ' Same rules as GetFileFormatMoselItemList minus the CompactPdf entry. For the same inputs
        ' the list is one shorter, e.g. eight instead of nine entries on a fully enabled P1 model.
        Dim arlItemList As New ArrayList
        Dim myModelType As DataObjectV62.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        With arlItemList
            .Add(New CComboBoxListItem("Pdf", GetResource("ScanFaxType_Pdf", "", "")))
            .Add(New CComboBoxListItem("Jpeg", GetResource("ScanType_Jpeg", "", "")))
            .Add(New CComboBoxListItem("Tiff", GetResource("FaxIfaxType_Tiff", "", "")))

            If myModelType <> DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd And _
               myModelType <> DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd And _
               myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                .Add(New CComboBoxListItem("Xps", GetResource("ScanFaxType_Xps", "", "")))
            End If


            'compactXPS
            If isCompactXPS = True AndAlso _
               (myModelType <> DataObjectV62.CDevice.DeviceModelType.P0_Performance_With_No_Hdd And _
                myModelType <> DataObjectV62.CDevice.DeviceModelType.S0_Solution_With_No_Hdd And _
                myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence) Then
                .Add(New CComboBoxListItem("CompactXps", GetResource("ScanFaxType_Compact_Xps", "", "")))
            End If

            'OfficeOpenXml
            .Add(New CComboBoxListItem("OfficeOpenXml", GetResource("ScanFaxType_OfficeOpenXml", "", "")))
            If IsHighiyEfficient = True Then
                If myModelType = DataObjectV62.CDevice.DeviceModelType.P1_Performance_With_Hdd Then
                    .Add(New CComboBoxListItem("Docx", GetResource("ScanFaxType_Docx", "", "")))
                    .Add(New CComboBoxListItem("Xlsx", GetResource("ScanFaxType_Xlsx", "", "")))
                End If
            End If

        End With
        Return arlItemList


    End Function

    Public Shared Function GetPdfMergeTypeItemList() As ArrayList
        ' Two merge types, Image and Character.
        Dim arlItemList As New ArrayList
        With arlItemList
            .Add(New CComboBoxListItem("Image", GetResource("PdfMergeType_Image", "", "")))
            .Add(New CComboBoxListItem("Character", GetResource("PdfMergeType_Character", "", "")))
        End With
        Return arlItemList
    End Function

    'EnumerationType SizeCodeType 
    Public Shared Function GetPaperSizeItemList(objDeviceInfo As DataObjectV62.CDevice, objProgramKey As DataObjectV62.Device.Address.CProgramKey) As ArrayList

        ' Fourteen fixed sizes are always offered (A and B series, inch sizes, 8K_3 and 16K_3). At
        ' most one Fls size follows from WhatIsMyFoolsCap, then the market-area extras. For
        ' example, a Japan device with Fls1 gets 14 + 1 + 3 = 18 entries; a market area outside
        ' the three cases adds nothing.
        Dim arlItemList As New ArrayList

        With arlItemList

            'A3
            .Add(New CComboBoxListItem("A3", GetResource("SizeCode_A3", "", "")))
            'B4
            .Add(New CComboBoxListItem("B4", GetResource("SizeCode_B4", "", "")))
            'A4
            .Add(New CComboBoxListItem("A4", GetResource("SizeCode_A4", "", "")))
            'B5
            .Add(New CComboBoxListItem("B5", GetResource("SizeCode_B5", "", "")))
            'A5
            .Add(New CComboBoxListItem("A5", GetResource("SizeCode_A5", "", "")))
            'B6
            .Add(New CComboBoxListItem("B6", GetResource("SizeCode_B6", "", "")))
            'A6
            .Add(New CComboBoxListItem("A6", GetResource("SizeCode_A6", "", "")))
            'In11x17
            .Add(New CComboBoxListItem("In11x17", GetResource("SizeCode_In11x17", "", "")))
            'In8_1_2x14
            .Add(New CComboBoxListItem("In8_1_2x14", GetResource("SizeCode_In8_1_2x14", "", "")))
            'In8_1_2x11
            .Add(New CComboBoxListItem("In8_1_2x11", GetResource("SizeCode_In8_1_2x11", "", "")))
            'In7_1_4x10_1_2
            .Add(New CComboBoxListItem("In7_1_4x10_1_2", GetResource("SizeCode_In7_1_4x10_1_2", "", "")))
            'In5_1_2x8_1_2
            .Add(New CComboBoxListItem("In5_1_2x8_1_2", GetResource("SizeCode_In5_1_2x8_1_2", "", "")))
            .Add(New CComboBoxListItem("8K_3", GetResource("SizeCode_8K_3", "", "")))
            .Add(New CComboBoxListItem("16K_3", GetResource("SizeCode_16K_3", "", "")))
            ' Each FoolsCap value adds just its own Fls entry; None, and any value not listed,
            ' adds nothing.
            Select Case objDeviceInfo.WhatIsMyFoolsCap()
                Case FoolsCapType.Fls1
                    .Add(New CComboBoxListItem("Fls1", GetResource("SizeCode_Fls1", "", "")))
                Case FoolsCapType.Fls2
                    .Add(New CComboBoxListItem("Fls2", GetResource("SizeCode_Fls2", "", "")))
                Case FoolsCapType.Fls3
                    .Add(New CComboBoxListItem("Fls3", GetResource("SizeCode_Fls3", "", "")))
                Case FoolsCapType.Fls4
                    .Add(New CComboBoxListItem("Fls4", GetResource("SizeCode_Fls4", "", "")))
                Case FoolsCapType.Fls5
                    .Add(New CComboBoxListItem("Fls5", GetResource("SizeCode_Fls5", "", "")))
                Case FoolsCapType.Fls6
                    .Add(New CComboBoxListItem("Fls6", GetResource("SizeCode_Fls6", "", "")))
                Case FoolsCapType.None
                    'nothing
            End Select
            ' Japan and NorthAmerica add three sizes each and Europe adds four.
            Select Case objDeviceInfo.WhatIsMyMarketArea()
                Case MarketAreaType.Japan
                    .Add(New CComboBoxListItem("JapanesePostCard", GetResource("SizeCode_JapanesePostCard", "", "")))
                    .Add(New CComboBoxListItem("PhotoE", GetResource("SizeCode_PhotoE", "", "")))
                    .Add(New CComboBoxListItem("PhotoL", GetResource("SizeCode_PhotoL", "", "")))
                Case MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("In4x6", GetResource("SizeCode_In4x6", "", "")))
                    .Add(New CComboBoxListItem("In3x5", GetResource("SizeCode_In3x5", "", "")))
                    .Add(New CComboBoxListItem("In225x325", GetResource("SizeCode_In225x325", "", "")))
                Case MarketAreaType.Europe
                    .Add(New CComboBoxListItem("PostCard4x6", GetResource("SizeCode_PostCard4x6", "", "")))
                    .Add(New CComboBoxListItem("9x13", GetResource("SizeCode_9x13", "", "")))
                    .Add(New CComboBoxListItem("10x15", GetResource("SizeCode_10x15", "", "")))
                    .Add(New CComboBoxListItem("13x18", GetResource("SizeCode_13x18", "", "")))
            End Select

        End With


        Return arlItemList

    End Function

#End Region

#Region " ListColumn "
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection

        ' Builds the five list columns in sub-item order using the SUBITEM_ constants, so each
        ' column's index matches the sub-item it shows.
        Dim objListColumnCollection As New CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_NUMBER, GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New CListView.CListColumn(SUBITEM_NAME, GetResource("ListColumn_ProgramKeyName", "", ""), 150, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_SEND_MODE, GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
            ' The address column is given -2 instead of a pixel width like the other four columns.
            .Add(New CListView.CListColumn(SUBITEM_ADDRESS, GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))

        End With

        Return objListColumnCollection
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
        With lstView
            ' ListView.Clear removes both items and columns, so the list view must be refilled
            ' with items after this call; the columns are re-added in collection order.
            .Clear()
            For Each objListColumn As CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

#End Region

#Region " Default "

    ''' <summary>
    ''' Prepares keys after a data import. Keys whose IsExist is False get the scan defaults.
    ''' Existing keys only have empty or zero size and zoom values repaired. Every key then has a
    ''' zero FTP or WebDAV port replaced.
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection)
        'bt-1146:データ取込機能の際、ワンタッチ登録情報とアドレス情報に異変があったときの機能
        For Each objProgramKey As DataObjectV62.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                'アドレスデータは上書きされる為、ワンタッチ情報の以前の登録は引き継がない
                If .IsExist = False Then
                    SetDefaultValue_ScanFax(objProgramKey)

                Else
                    '取込時データをチェックし空値の場合不具合となる設定にあらかじめセットしておく
                    'スキャナソースX,Y
                    With .ScanConfiguration.OriginalSize.Dimension
                        ' An empty or zero value becomes "30". CDbl accepts "0.0" as zero, so that
                        ' also becomes "30", and "12" is left unchanged. Text CDbl cannot parse
                        ' throws here.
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

                    'XYZoom
                    'ズーム設定（値）　空の状態は「設定が不正」であり、交換条件となるため常にセットしておく
                    With .ScanConfiguration.Zoom.XYZoom
                        ' Empty or zero zoom factors become "1", following the same pattern as the
                        ' size repair above, so a parseable but zero factor is also replaced.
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
                    ' The port check applies to every key, including non-FTP ones. Only the exact
                    ' string "0" is replaced, so "00" or an empty port stays as it is.
                    If .PortNo = "0" Then
                        .PortNo = "21"
                    End If
                End With

                With .SendConfiguration.AddressInfo.WebDavMode
                    ' Exact "0" becomes "80" for WebDAV, independent of the key's send mode.
                    If .PortNo = "0" Then
                        .PortNo = "80"
                    End If
                End With

            End With

        Next objProgramKey

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' デフォルト設定
    ''' 設定値のコピー、デフォルトの設定をする
    ''' </summary>
    ''' <param name="objProgramKey">ワンタッチキーオブジェクト</param>
    ''' -----------------------------------------------------------------------------

    Public Shared Sub SettingDefault(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey)
        'Abbr
        Dim strAbbr As String = objProgramKey.Name
        'SendGroup
        Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
        'SendMode
        Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
        ' The fax model is captured with the name, send group and send mode before
        ' SetDefault(False) resets the key, because these four values are restored afterwards.
        Dim strFaxMode As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

        With objProgramKey
            'Address
            .SetDefault(False)
            .Name = strAbbr
            With .SendConfiguration
                .SendGroup = strSendGroup
                .AddressInfo.SendMode = strSendMode
            End With
            ' Send mode and fax model are restored before SetDefaultValue_ScanFax runs, because
            ' that method reads WhatIsMySendMode and WhatIsMyTargetModel to choose its defaults.
            .FaxConfiguration.NetworkFaxMode.Model = strFaxMode
        End With

        ' Reffer
        SetDefaultValue_ScanFax(objProgramKey)
        SetDefaultValue_Reffer(objProgramKey)

    End Sub

    'ライセンスのデフォルト値は「チェック」
    Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey)
        ' Delegates entirely to ReferLicence.SetDefault; this class sets no licence fields itself.
        objProgramKey.ReferLicence.SetDefault()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' スキャーン設定デフォルト設定
    ''' </summary>
    ''' <param name="objProgramKey">ワンタッチキーオブジェクト</param>
    ''' -----------------------------------------------------------------------------

    ' 2013/05/7 Mosel対応 「Moselファイル形式初期値：コンパクトにするとリミテッドではなかった」不具合対応
    Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey)

        ' Defaults are written onto a new CProgramKey and then copied over. Any scan field not set
        ' here takes whatever value a freshly constructed key has, not the target key's old value.
        Dim defObjProgKey As DataObjectV62.Device.Address.CProgramKey = New DataObjectV62.Device.Address.CProgramKey
        With defObjProgKey
            'Scan.Source
            .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
            .ScanConfiguration.OriginalSize.Dimension.X = "30"
            .ScanConfiguration.OriginalSize.Dimension.Y = "30"
            .ScanConfiguration.OriginalErase.IsFrameErase = True
            ' Every branch sets FileFormat to "Pdf". The branches differ only in that SipFax and
            ' IPAddressFax keys with a non-Color target also get their color info forced to
            ' non-auto Black.
            Select Case objProgramKey.WhatIsMySendMode()
                Case SendModeType.SipFax, SendModeType.IPAddressFax
                    Select Case objProgramKey.WhatIsMyTargetModel
                        Case TargetModelType.Color
                            .ScanConfiguration.FileFormat = "Pdf"
                        Case Else
                            .ScanConfiguration.FileFormat = "Pdf"

                            .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                            .JobCommonConfiguration.ColorInfo.Mode = "Black"
                            ' Only in that branch is the target key's
                            ' JobCommonConfiguration.ColorInfo replaced; all other send modes keep
                            ' their color info.
                            objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy

                    End Select
                Case Else
                    .ScanConfiguration.FileFormat = "Pdf"
            End Select
            ' The whole ScanConfiguration of the key is replaced by the Copy result of the default
            ' one, including size, image type, frame erase and file format.
            objProgramKey.ScanConfiguration = .ScanConfiguration.Copy
        End With
    End Sub

#End Region

#Region " DeleteProgramKey"
    ''' <summary>
    ''' Appended and Modified become NotRegistered; Registered, OnError and OnErrorDuplicate become
    ''' Deleted. NotRegistered and Deleted keys keep their flag. The key is then reset with SettingDefault.
    ''' </summary>
    Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey)
        ' The existing summary gives the flag mapping; any flag not listed in the Select Case is
        ' left as it is before the reset.
        With objProgramKey
            '編集フラッグの設定
            Select Case .EditFlag
                Case EEditFlag.Appended, EEditFlag.Modified
                    .EditFlag = EEditFlag.NotRegistered
                Case EEditFlag.Registered
                    .EditFlag = EEditFlag.Deleted
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    .EditFlag = EEditFlag.Deleted
            End Select
            ' Name is cleared before SettingDefault because SettingDefault captures and then
            ' restores the current name; without this line the deleted key would keep its old
            ' name.
            .Name = ""
            SettingDefault(objProgramKey)
        End With
    End Sub
#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ifaxオピニオン用 ComboBoxコンボアイテムの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetCompressionItemList() As ArrayList
        ' Three entries, MMR, MR and MH, in that order.
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("MMR", GetResource("Ifax_Resolution_Mmr", "", "")))
            .Add(New CComboBoxListItem("MR", GetResource("Ifax_Resolution_Mr", "", "")))
            .Add(New CComboBoxListItem("MH", GetResource("Ifax_Resolution_Mh", "", "")))
        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ifaxオピニオン用 ComboBoxコンボアイテムの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetPaperSizeItemList() As ArrayList
        ' Three fixed paper values, A3, B4 and A4, with the A-series texts regardless of the
        ' device.
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("A3", GetResource("Ifax_Paper_A3", "", "")))
            .Add(New CComboBoxListItem("B4", GetResource("Ifax_Paper_B4", "", "")))
            .Add(New CComboBoxListItem("A4", GetResource("Ifax_Paper_A4", "", "")))
        End With

        Return arlItemList

    End Function

    ''' <summary>
    ''' The stored values are always A3, B4 and A4; only the texts change, with NorthAmerica devices
    ''' showing the Ledger, Legal and Letter texts for those same values.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV62.CDevice) As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            Select Case objDeviceInfo.WhatIsMyMarketArea()
                Case MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("A3", GetResource("Ifax_Paper_Ledger", "", "")))
                    .Add(New CComboBoxListItem("B4", GetResource("Ifax_Paper_Legal", "", "")))
                    .Add(New CComboBoxListItem("A4", GetResource("Ifax_Paper_Letter", "", "")))

                Case Else
                    .Add(New CComboBoxListItem("A3", GetResource("Ifax_Paper_A3", "", "")))
                    .Add(New CComboBoxListItem("B4", GetResource("Ifax_Paper_B4", "", "")))
                    .Add(New CComboBoxListItem("A4", GetResource("Ifax_Paper_A4", "", "")))
            End Select
        End With

        Return arlItemList

    End Function


    ''' <summary>
    ''' Four Ifax resolutions stored with underscores, from 600_600 down to 200_100; the
    ''' parameterless overload is independent of any key.
    ''' </summary>
    Public Shared Function GetResolutionItemList() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            .Add(New CComboBoxListItem("600_600", GetResource("Ifax_Compression_600_600", "", "")))
            .Add(New CComboBoxListItem("400_400", GetResource("Ifax_Compression_400_400", "", "")))
            .Add(New CComboBoxListItem("200_200", GetResource("Ifax_Compression_200_200", "", "")))
            .Add(New CComboBoxListItem("200_100", GetResource("Ifax_Compression_200_100", "", "")))
        End With

        Return arlItemList

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' セレクト言語　検索対象言語　用　ComboBoxコンボアイテムの作成 
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection) As ArrayList
        Dim arlItemList As New ArrayList
        With arlItemList
            ' An empty collection yields one blank entry, so the combo box still has a single
            ' selectable item.
            If SearchablePdfLanguageList.Count < 1 Then
                .Add(New CComboBoxListItem("", ""))
            Else
                'list項目存在　例:Japan Euroの場合　Ja En Fr It De Es が代入される 
                For Each objPdfLanguageList As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage In SearchablePdfLanguageList
                    ' Codes are matched exactly. A code not in this list, or one in different
                    ' case, is skipped, so the result can be shorter than the collection.
                    Select Case objPdfLanguageList.Language
                        Case "Ja" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Ja", "", "")))
                        Case "En" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_En", "", "")))
                        Case "Fr" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Fr", "", "")))
                        Case "It" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_It", "", "")))
                        Case "De" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_De", "", "")))
                        Case "Es" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Es", "", "")))
                        Case "Zh_Cn" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Zh_Cn", "", "")))
                        Case "Zh_Tw" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Zh_Tw", "", "")))
                        Case "Ko" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Ko", "", "")))
                        Case "Nl" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Nl", "", "")))
                        Case "Da" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Da", "", "")))
                        Case "No" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_No", "", "")))
                        Case "Sv" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Sv", "", "")))
                        Case "Fi" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Fi", "", "")))
                        Case "Pt" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Pt", "", "")))
                        Case "Tr" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Tr", "", "")))
                        Case "El" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_El", "", "")))
                        Case "Cs" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Cs", "", "")))
                        Case "Pl" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Pl", "", "")))
                        Case "Hu" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Hu", "", "")))
                        Case "Sk" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Sk", "", "")))
                        Case "Ru" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Ru", "", "")))
                        Case "Ca" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Ca", "", "")))
                        Case "Lt" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Lt", "", "")))
                        Case "Et" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Et", "", "")))
                        Case "Lv" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Lv", "", "")))
                        Case "Sl" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Sl", "", "")))
                        Case "Ro" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Ro", "", "")))
                        Case "Uk" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Uk", "", "")))
                        Case "Bg" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Bg", "", "")))
                        Case "Hr" : .Add(New CComboBoxListItem(objPdfLanguageList.Language, GetResource("Language_Hr", "", "")))
                    End Select
                Next
            End If
        End With

        Return arlItemList
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 出力形式のコンボボックスのアイテムの作成 
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetOutputTypeItemList(ByVal IsOcrEnable As Boolean, Optional ByVal sFileFormat As String = "") As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' With OCR enabled, the format picks the choices: OfficeOpenXml gives ImagePreference,
            ' Docx three options and Xlsx two. Any other format, including the default empty
            ' sFileFormat, gets ImageOnly.
            If IsOcrEnable Then '  Ocr対象 
                Select Case sFileFormat
                    Case "OfficeOpenXml" : .Add(New CComboBoxListItem("ImagePreference", GetResource("OutputType_ImagePreference", "", "")))
                    Case "Docx"
                        .Add(New CComboBoxListItem("TextPreference", GetResource("OutputType_TextPreference", "", "")))
                        .Add(New CComboBoxListItem("ImagePreference", GetResource("OutputType_ImagePreference", "", "")))
                        .Add(New CComboBoxListItem("ImageAndText", GetResource("OutputType_ImageAndText", "", "")))
                    Case "Xlsx"
                        .Add(New CComboBoxListItem("ImageAndText", GetResource("OutputType_ImageAndText", "", "")))
                        .Add(New CComboBoxListItem("TextOnly", GetResource("OutputType_TextOnly", "", "")))
                    Case Else : .Add(New CComboBoxListItem("ImageOnly", GetResource("OutputType_ImageOnly", "", "")))
                End Select
            Else
                ' Without OCR every format gets only ImageOnly.
                .Add(New CComboBoxListItem("ImageOnly", GetResource("OutputType_ImageOnly", "", "")))
            End If
        End With

        Return arlItemList
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Pdf/A 　コンボアイテムの作成 
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetPdf_A() As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Three PDF/A choices ending in Off.
            .Add(New CComboBoxListItem("Pdf_A_1a", GetResource("Pdf_A_1a", "", "")))
            .Add(New CComboBoxListItem("Pdf_A_1b", GetResource("Pdf_A_1b", "", "")))
            .Add(New CComboBoxListItem("Off", GetResource("Pdf_A_Off", "", "")))
        End With

        Return arlItemList
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ユーザースタンプ登録状況を返す
    ''' (登録の有無を調べる為だけの関数で一覧コンボボックスと組み合わせ処理は発生しない)
    ''' </summary>
    ''' <param name="objFileListStamp">ファイルリストアクセス権Object</param>
    ''' <returns>1つでも登録されていればTrue</returns>
    ''' <remarks></remarks>    
    ''' -----------------------------------------------------------------------------
    Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As CFileListStamp) As Boolean
        ' Returns True if any registered stamp's Entry converts to True with CBool. Entry must be
        ' text CBool accepts, such as "True" or "False".
        Dim blnReturn As Boolean = False
        With objFileListStamp
            For intLoop As Integer = 0 To .RegistFileStampList.Count - 1
                '2013/08/26 bug-2425
                Dim intBuffer As Integer
                ' Once blnReturn is True the first condition is False, so intBuffer stays 1 and
                ' later entries cannot turn the result back to False. For example, entries False,
                ' True, False give False, then True, then True.
                If Not blnReturn AndAlso Not CBool(.RegistFileStampList(intLoop).Entry) Then
                    intBuffer = 0
                Else
                    intBuffer = 1
                End If
                blnReturn = CBool(intBuffer)
            Next
        End With
        Return blnReturn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>ヘッダー・フッタースタンプの登録有無</summary>
    ''' <param name="objHeaderFooterStamp">スタンプオブジェクト設定</param>
    ''' <returns>1つでも有効であればTrue</returns>
    ''' <remarks></remarks>    
    ''' -----------------------------------------------------------------------------
    Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As CHeaderFooterInf) As Boolean
        ' True when at least one stamp has Enable exactly "On"; case matters, so "on" does not
        ' count.
        Dim blnReturn As Boolean = False
        With objHeaderFooterStamp
            For intLoop As Integer = 0 To .HeaderFooterStampList.Count - 1
                If .HeaderFooterStampList(intLoop).Enable = CStr("On") Then
                    blnReturn = True
                Else
                    ' Keeps the current value, so a True from an earlier stamp survives later
                    ' disabled stamps.
                    blnReturn = If(blnReturn = False, False, True)
                End If
            Next
        End With
        Return blnReturn
    End Function

#Region "Paste_Pluging"
    ' クリップの機能時に取り外すべきタブ処理を入れておくところ
    Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As CProgramKeyCollection, _
                                                                      ByVal objMyDeviceInfo As DataObjectV62.CDevice, _
                                                                      ByVal objParameterInfo As GUI.CParameterInfo) As CProgramKeyCollection

        '機種がサポートしない送信モードのデータはコピー対象から外す
        Dim objCopyProgramKeyCollection As New CProgramKeyCollection
        ' Keeps only clipped keys whose send mode the device supports. IFax, SipFax, IPAddressFax
        ' and WebDav keys each need their IsSupport check on objParameterInfo; every other mode,
        ' such as Email or Box, is taken unconditionally.
        For Each objClipProgramKey As DataObjectV62.Device.Address.CProgramKey In objClipProgramKeyCollection
            ' Reset to Nothing for each key, so a rejected key is simply not added and cannot
            ' reuse the previous key's copy.
            Dim objCopyProgramKey As DataObjectV62.Device.Address.CProgramKey = Nothing
            Dim objDeviceAdminSetting As DataObjectV62.Device.AdminSetting.DetailInfo.CSupportFunction = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
            Select Case objClipProgramKey.WhatIsMySendMode()

                Case SendModeType.IFax
                    If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                        objCopyProgramKey = objClipProgramKey.Copy()
                    End If

                Case Is = SendModeType.SipFax
                    '存在確認
                    If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then objCopyProgramKey = objClipProgramKey.Copy()

                Case Is = SendModeType.IPAddressFax
                    '表示確認
                    If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then objCopyProgramKey = objClipProgramKey.Copy()

                Case Is = SendModeType.WebDav
                    If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then objCopyProgramKey = objClipProgramKey.Copy()

                Case Else
                    objCopyProgramKey = objClipProgramKey.Copy()

            End Select

            If Not objCopyProgramKey Is Nothing Then
                ' The collection receives the result of calling Copy again on the key from the
                ' Select. Rejected keys leave no gap, so the result can hold fewer keys than the
                ' clipboard collection.
                objCopyProgramKeyCollection.Add(objCopyProgramKey.Copy())
            End If
            objDeviceAdminSetting = Nothing
        Next

        Return objCopyProgramKeyCollection
    End Function
#End Region

#Region " SignatureSetting "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 署名設定用 ComboBoxコンボアイテムの作成
    ''' </summary>
    ''' <returns>ArrayList(作成するコンボアイテムの作成)</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetSignatureSettingItemList(ByVal objDevice As DataObjectV62.CDevice) As ArrayList
        Dim arlItemList As New ArrayList

        With arlItemList
            ' Off and Sha256 are always offered; Sha1 sits between them only while FIPS mode is
            ' disabled on the device.
            .Add(New CComboBoxListItem("Off", GetResource("Function_NoSetting", "", "")))
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsFipsModeEnable = False Then
                .Add(New CComboBoxListItem("Sha1", GetResource("SignatureSetting_ENC_SHA1", "", "")))
            End If
            .Add(New CComboBoxListItem("Sha256", GetResource("SignatureSetting_ENC_SHA256", "", "")))
        End With

        Return arlItemList

    End Function

#End Region

End Class

End Namespace

#End Region
