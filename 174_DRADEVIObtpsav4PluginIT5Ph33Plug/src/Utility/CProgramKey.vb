' Gives the program-key screens their checks, bookkeeping and choice lists, all through Shared
' methods that keep no state of their own. Validator checks one key and returns the resource key
' of the first error it finds; ImportDataValidator runs it over a collection, and DataCount counts
' the keys by edit flag. RemoveAbbrData, RemoveGroupAbbrData and the IsFoundLink functions find
' keys that point at an abbreviation or group number, and reset them. The many Get...ItemList
' functions build fresh ArrayLists of CComboBoxListItem pairs (stored value, localized text from
' CResource), filtered by send group, send mode, model type or device flags. The SettingDefault
' methods restore default values on keys; SettingDefault saves the name and send fields first and
' puts them back before the scan defaults are applied.
Imports System.Security.Cryptography.X509Certificates

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine


Namespace Utility
''' <summary>
''' Every member is Shared, so the class is used without an instance. The only data it changes lives
''' in the program keys, collections and list views passed in, plus the ErrorItem_ABBR and
''' ErrorStatus members of Validater, which Validator sets. Each Get...ItemList call returns a new
''' ArrayList, so a caller can add to or sort the result without affecting other callers.
''' </summary>
Public Class CProgramKey

    'ListView の Item の SubItem の順番定義
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4

    ''' <summary>
    ''' ProrgramKey の妥当性チェック
    ''' </summary>
    ''' <param name="objProgramKey">ProgramKey データオブジェクト</param>
    ''' <returns>Boolean 判定結果
    ''' <para>TRUE:妥当 FALSE:不当</para>     
    ''' </returns>
    ''' <remarks>ドライバ側を参考に key 以外の項目を順に Check する</remarks>
    Public Shared Function Validator(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey, _
                                     ByRef strErrorResource As String, _
                                     ByVal strUseBoxID As String, _
                                     ByVal blnDoSendTypeNoneCheck As Boolean, _
                                     ByVal devDate As String, _
                                     ByVal IsPrefixSuffix As Boolean) As Boolean
        ' Validator runs its checks in a fixed order and keeps the first error: the Validater pass
        ' on the whole key, then the Monochrome scan-setting check, then the Box or None send-mode
        ' check, then the S/MIME certificate expiry for Email keys. The first two return at once.
        ' The later ones only set strErrorResource, and the final result is True only if that
        ' string is still empty.
        Dim objErrorInfo As ErrorListItem
        ' Cert holds the parsed S/MIME certificate only for the expiry comparison. Its Finally
        ' block clears the reference again.
        Dim Cert As X509Certificate
        '初期化
        strErrorResource = ""

        '妥当性チェック
        If strErrorResource = "" Then
            ' ErrorItem_ABBR and ErrorStatus on Validater are set before Execute runs. The later
            ' failing branches set the same two members to SendConfiguration_AddressInfo_SendMode
            ' and FormatPattern when they report their own errors.
            Validater.ErrorItem_ABBR = ABBR.AbbrNo
            Validater.ErrorStatus = ERR_STATUS.Necessary
            ' When Execute fails, only the first entry of Validater.ErrorLists is turned into a
            ' resource key by CValidateError.ToResource. If several items are wrong, only one
            ' message comes back to the caller.
            If Validater.Execute(objProgramKey, _
                                 IsPrefixSuffix) = False Then
                objErrorInfo = CType(Validater.ErrorLists(0), ErrorListItem)
                strErrorResource = CValidateError.ToResource(objErrorInfo.ErrorStatus, objErrorInfo.ErrorFormatPatternValue)
            End If
            ' An error from Execute ends the check here, so the send-mode and certificate checks
            ' below can never replace it with a different message.
            If strErrorResource <> "" Then
                Return False
            End If
        End If

        ' blnDoSendTypeNoneCheck turns on both this model check and the None send-mode check
        ' further down. ImportDataValidator passes False, so imported keys skip both of them.
        If blnDoSendTypeNoneCheck = True Then
            ' A key whose target model is Monochrome must have its scan setting enabled. Otherwise
            ' it fails with Error_ModelTypeColor. Color and other models skip this test.
            If objProgramKey.WhatIsMyTargetModel = CEnumDefine.TargetModelType.Monochrome Then
                '機種が Gray の 場合
                If objProgramKey.IsEnableScanSetting = False Then
                    Validater.ErrorItem_ABBR = ABBR.SendConfiguration_AddressInfo_SendMode
                    Validater.ErrorStatus = ERR_STATUS.FormatPattern
                    strErrorResource = "Error_ModelTypeColor"
                    ' Returning here means the send-mode and S/MIME checks are not run for this
                    ' key, and the caller sees only the model error.
                    Return False
                End If
            End If
        End If

        'SendMode が Box の場合は、Box ID のチェックをする
        Select Case objProgramKey.WhatIsMySendMode
            ' The Box check depends on strUseBoxID. An empty string skips it completely, whatever
            ' the address holds.
            Case CEnumDefine.SendModeType.Box
                If strUseBoxID <> "" Then
                    ' strUseBoxID goes through CBool, so it must be text such as "True", "False"
                    ' or a number; any other text makes CBool throw an InvalidCastException out of
                    ' Validator. The certificate check and the final result both read
                    ' strErrorResource after this call, so any text left there here makes the key
                    ' fail.
                    CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                End If
            ' None is checked only when blnDoSendTypeNoneCheck is True. Keys reaching here from
            ' ImportDataValidator always pass this branch.
            Case CEnumDefine.SendModeType.None
                '通信設定・スキャン設定の重複bit-up時に発生するエラーを無くす
                If blnDoSendTypeNoneCheck = True Then
                    ' A None key fails only when both the communication setting and the scan
                    ' setting are disabled. With either one enabled it is accepted. And evaluates
                    ' both properties, and since neither has side effects in this code the result
                    ' is the same as AndAlso.
                    If (objProgramKey.IsEnableCommunicationSetting = False And objProgramKey.IsEnableScanSetting = False) Then
                        Validater.ErrorItem_ABBR = ABBR.SendConfiguration_AddressInfo_SendMode
                        Validater.ErrorStatus = ERR_STATUS.FormatPattern
                        strErrorResource = "Error_NoneSendMode"
                    End If
                End If
        End Select

        ' The certificate is checked only when nothing has failed so far and the send mode is
        ' Email. Because of AndAlso, the send mode is not even read once an error is already set.
        If strErrorResource = "" AndAlso objProgramKey.WhatIsMySendMode = CEnumDefine.SendModeType.Email Then

            With objProgramKey.SendConfiguration.AddressInfo
                ' SmimeData must equal "Exist" exactly, with that case, for the certificate data
                ' to be parsed. Any other value skips the expiry check, and the key passes.
                If .SmimeData = "Exist" Then
                    ' The certificate is created before the Try, so if CertData cannot be parsed
                    ' the exception leaves Validator directly and no error resource is set.
                    Cert = New X509Certificate(.SmimeSetting.CertData)
                    Try
                        ' Both sides go through CDate, which parses text with the current culture.
                        ' A devDate that cannot be read as a date throws out of Validator, and the
                        ' Finally block still runs. The test is strictly earlier: a certificate
                        ' that expires on exactly the device date still passes.
                        If CDate(Cert.GetExpirationDateString) < CDate(devDate) Then
                            Validater.ErrorItem_ABBR = ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = ERR_STATUS.FormatPattern
                            strErrorResource = "Error_SMime_File"
                        End If
                    Finally
                        ' Clearing Cert in Finally happens whether the comparison succeeds, fails
                        ' or throws.
                        Cert = Nothing
                    End Try
                End If
            End With
        End If

        ' The Boolean result always matches whether strErrorResource is empty, so callers may test
        ' either one.
        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' ImportDataValidator checks every key in the collection whose IsEntry is True. Keys that fail
    ''' Validator are marked NotRegistered; keys that pass keep their edit flag, and keys that are
    ''' not entries are not looked at. The error texts are thrown away, and the Monochrome and None
    ''' checks are switched off by passing False.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, _
                                          ByVal sUseBoxID As String, _
                                          ByVal devDate As String, _
                                          ByVal IsPrefixSuffix As Boolean)
        ' strTemp is reused for every key. Validator sets it to an empty string at its start, so
        ' one key's message never carries over to the next.
        Dim strTemp As String = ""

        For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                If .IsEntry = True Then
                    ' The same sUseBoxID, devDate and IsPrefixSuffix apply to every key. An
                    ' exception from Validator, such as a bad date or certificate, stops the loop,
                    ' and later keys are left unchecked.
                    If Validator(objProgramKey, strTemp, sUseBoxID, False, devDate, IsPrefixSuffix) = False Then
                       ' Only the edit flag changes. The key's data stays as imported, so the user
                       ' can still see and correct it.
                       .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    End If
                End If
            End With
        Next objProgramKey
    End Sub

    ''' <summary>
    ''' DataCount gets its three counts from edit flags only. A key counts as an entry when its flag
    ''' is Registered, Modified or Appended, and every other key counts as empty.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, _
                                ByRef intEntryCount As Integer, _
                                ByRef intEmptyCount As Integer, _
                                ByRef intErrorCount As Integer)
        ' All three ByRef counters are reset first, so values passed in by the caller are ignored.
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            Select Case objProgramKey.EditFlag
                ' Any flag not listed here, such as NotRegistered or OnError, falls through
                ' without counting as an entry.
                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                    intEntryCount += 1
            End Select
        Next objProgramKey

        ' Empty is the remainder, not a separate count. For example, ten keys with 6 Registered, 1
        ' Modified, 2 OnError and 1 NotRegistered give entry 7 and empty 3. intErrorCount stays at
        ' the zero set above.
        intEmptyCount = objProgramKeyCollection.Count - intEntryCount
    End Sub

    ''' <summary>
    ''' This nested enum is separate from CEnumDefine.SendGroupType, which the list methods below
    ''' compare against. Its values 0 to 2 do not have to match that other enum.
    ''' </summary>
    Public Enum SendGroupType
        All = 0
        Scan = 1
        Fax = 2
    End Enum
    ''' <summary>
    ''' CreateSendModeList appends send-mode names to strSendModeList in display order. An array
    ''' that already has items keeps them and gets the new names after them, so pass Nothing for a
    ''' fresh list.
    ''' </summary>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, _
                                         ByVal objParameterInfo As CParameterInfo, _
                                         ByVal strSendGroup As String, _
                                         ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)
        ' The order of these calls is the order of the entries in the combo box. Inserting a mode
        ' changes the index of every mode after it.
        AddSendModeList(strSendModeList, "Email")
        AddSendModeList(strSendModeList, "Fax")
        AddSendModeList(strSendModeList, "Ftp")
        AddSendModeList(strSendModeList, "WebDav")
        AddSendModeList(strSendModeList, "Smb")
        AddSendModeList(strSendModeList, "IPAddressFax")
        AddSendModeList(strSendModeList, "SipFax")
        AddSendModeList(strSendModeList, "Ifax")
        ' Box is added only when objParameterInfo reports Box support for this device. The list
        ' therefore holds one entry less without it, and every index after Box moves down by one.
        If objParameterInfo.IsSupportBox(objDeviceInfo) = True Then
            AddSendModeList(strSendModeList, "Box")
        End If
        AddSendModeList(strSendModeList, "Abbr")
        AddSendModeList(strSendModeList, "GroupAbbr")
        AddSendModeList(strSendModeList, "None")
        ' The list ends with an empty string after None, so the combo always has a blank choice as
        ' its last entry.
        AddSendModeList(strSendModeList, "")
    End Sub

    ''' <summary>
    ''' AddSendModeList makes the ByRef array one element longer for each name. A Nothing array
    ''' becomes a one-element array holding the name.
    ''' </summary>
    Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, _
                                       ByVal strSendMode As String)
        If strSendModeList Is Nothing Then
            ReDim strSendModeList(0)
            strSendModeList(0) = strSendMode

        Else
            ' UBound plus one is the index of the new last slot. For example, an array with 3
            ' items has UBound 2, is resized to UBound 3, and the name goes into index 3. ReDim
            ' Preserve copies the whole array on every call.
            Dim intUBound As Integer = UBound(strSendModeList) + 1
            ReDim Preserve strSendModeList(intUBound)
            strSendModeList(intUBound) = strSendMode
        End If
    End Sub

    ''' <summary>
    ''' This only forwards to the collection's own IsEdited property.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsEdited
    End Function

    ''' <summary>
    ''' This only forwards to the collection's own IsError property.
    ''' </summary>
    Public Shared Function IsError(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsError
    End Function

    ''' <summary>
    ''' RemoveAbbrData resets every key that sends directly to the given abbreviation number, so no
    ''' key keeps a link to an abbreviation that has been removed. Keys that reach it through a
    ''' group are not touched here.
    ''' </summary>
    Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, _
                                     ByVal strAbbrNo As String)
        Dim intTempEditFlag As CEnumDefine.EEditFlag

        ' Text that is not numeric ends the method before any key is changed. Numeric text is
        ' compared by value, so "007" matches a key whose AbbrNo is "7".
        If IsNumeric(strAbbrNo) = False Then
            Exit Sub
        End If

        For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                    ' CInt is applied to the key's stored AbbrNo. If that text is not numeric, an
                    ' InvalidCastException leaves the method part-way through the loop; the keys
                    ' already reset stay reset. IsFoundLinkAbbrData catches this case instead.
                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                        ' The flag is read before SetDefault, which resets the key's data.
                        ' Whatever the saved flag was, both Case branches below end with the key
                        ' marked OnError.
                        intTempEditFlag = .EditFlag
                        ' SetDefault(False) clears the matching key's settings, including its send
                        ' configuration. The link to the abbreviation is gone after this call.
                        .SetDefault(False)
                        Select Case intTempEditFlag
                            Case CEnumDefine.EEditFlag.Modified
                                .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                            Case Else
                                .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                        End Select
                    End If
                End If
            End With
        Next objProgramKey
    End Sub

    ''' <summary>
    ''' IsFoundLinkAbbrData returns True if any key uses the abbreviation number: directly in Abbr
    ''' mode, or through a GroupAbbr key whose group lists it. Callers can check this before
    ''' RemoveAbbrData to see whether a removal affects program keys.
    ''' </summary>
    Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, _
                                               ByVal strAbbrNo As String, _
                                               ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbrCollection) As Boolean
        Dim bolIsFound As Boolean = False

        ' The Try covers the whole search. The Finally block sets the return value, so every path,
        ' including an exception, returns bolIsFound.
        Try
            If IsNumeric(strAbbrNo) = True Then
                For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' Direct link: the key's own AbbrNo is compared with the requested number
                        ' as integers.
                        If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                            '直接リンクタイプ
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) <> CInt(strAbbrNo) Then
                                Continue For
                            Else
                                bolIsFound = True
                                ' Exit For leaves the loop on the first direct match. Later keys
                                ' are not examined.
                                Exit For
                            End If

                        ' Indirect link: the key's GroupAbbrNo is looked up in
                        ' objGroupAbbrCollection, and that group's AbbrNoList is searched for the
                        ' number.
                        ElseIf .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr Then
                            '間接リンクタイプ
                            Dim ObjGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr = Nothing
                            ' If GetGroupAbbrFromNo returns Nothing, for example because the group
                            ' number is not in the collection, the key is skipped and the search
                            ' goes on.
                            ObjGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                            If Not ObjGroupAbbr Is Nothing Then
                                ' The group list is scanned from its last item to its first. The
                                ' order does not change the result, since any match ends the
                                ' search.
                                For i As Integer = ObjGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                    If CInt(ObjGroupAbbr.AbbrNoList.Item(i)) = CInt(strAbbrNo) Then
                                        bolIsFound = True
                                        ' Exit Try leaves both the inner For and the outer For
                                        ' Each at once and goes straight to Finally with
                                        ' bolIsFound True.
                                        Exit Try
                                    Else
                                        Continue For
                                    End If
                                Next
                            End If
                        End If
                    End With
                Next objProgramKey
            End If
        Catch ex As Exception

        Finally
            ' Assigning to the function name in Finally makes the result bolIsFound in every case.
            ' An exception caught by the empty Catch, such as a non-numeric AbbrNo, returns
            ' whatever was found before it, which is False unless a match came first.
            IsFoundLinkAbbrData = bolIsFound
        End Try
    End Function

    ''' <summary>
    ''' RemoveGroupAbbrData does for group numbers what RemoveAbbrData does for abbreviations. Every
    ''' GroupAbbr key pointing at the number is reset with SetDefault(False) and ends up marked
    ''' OnError.
    ''' </summary>
    Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, _
                                          ByVal strGroupAbbrNo As String)
        Dim intTempEditFlag As CEnumDefine.EEditFlag

        ' Non-numeric input returns without changes. The numbers are compared as integers, so "03"
        ' and "3" match.
        If IsNumeric(strGroupAbbrNo) = False Then
            Exit Sub
        End If

        For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                If .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr Then
                    ' A key whose GroupAbbrNo is not numeric makes CInt throw here and stops the
                    ' loop. Keys reset before it stay reset.
                    If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                        intTempEditFlag = .EditFlag
                        .SetDefault(False)
                        Select Case intTempEditFlag
                            Case CEnumDefine.EEditFlag.Modified
                                .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                            Case Else
                                .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                        End Select
                    End If
                End If
            End With
        Next objProgramKey
    End Sub

    ''' <summary>
    ''' IsFoundLinkGroupAbbrData returns True as soon as one GroupAbbr key points at the given
    ''' number. Only keys in GroupAbbr mode are considered.
    ''' </summary>
    Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection, _
                                                    ByVal strGroupAbbrNo As String) As Boolean
        Dim bolIsFound As Boolean = False
        ' As in IsFoundLinkAbbrData, any exception is caught and the Finally block returns the
        ' value found so far.
        Try
            If IsNumeric(strGroupAbbrNo) = True Then

                For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr Then
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) <> CInt(strGroupAbbrNo) Then
                                Continue For
                            Else
                                bolIsFound = True
                                Exit For
                            End If
                        End If
                    End With
                Next objProgramKey
            End If
        Catch ex As Exception

        Finally
            IsFoundLinkGroupAbbrData = bolIsFound
        End Try
    End Function

    ''' <summary>
    ''' GetResolutionItemList picks its entries from the key's send group. Fax keys get the four fax
    ''' modes from Normal to UltraSuperFine, and Scan keys get 200 to 600 dpi. Any other send group
    ''' gets an empty list.
    ''' </summary>
    Public Shared Function GetResolutionItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objResolutionItemList As New ArrayList

        Select Case objProgramKey.WhatIsMySendGroup
            Case CEnumDefine.SendGroupType.Fax
                With objResolutionItemList
                    ' Each CComboBoxListItem pairs the value stored in the key (first argument)
                    ' with the localized text shown to the user (second argument). Only the first
                    ' one should be compared with key data.
                    .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal", "", "")))
                    .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine", "", "")))
                    .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine", "", "")))
                    .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine", "", "")))
                End With

            Case CEnumDefine.SendGroupType.Scan
                With objResolutionItemList
                    .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200", "", "")))
                    .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300", "", "")))
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600", "", "")))
                End With

        End Select

        Return objResolutionItemList
    End Function

    ''' <summary>
    ''' GetFileFormatItemList narrows fax formats by send mode and, for IPAddressFax and SipFax, by
    ''' target model. A Monochrome target gets only Pdf, and a Color target gets only Tiff. Ifax
    ''' gets Tiff, other fax modes get both, and Scan gets four formats.
    ''' </summary>
    Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objFileFormatItemList As New ArrayList

        Select Case objProgramKey.WhatIsMySendGroup
            Case CEnumDefine.SendGroupType.Fax
                With objFileFormatItemList
                    Select Case objProgramKey.WhatIsMySendMode
                        Case CEnumDefine.SendModeType.IPAddressFax, CEnumDefine.SendModeType.SipFax
                            ' IPAddressFax or SipFax with a target model other than Monochrome or
                            ' Color adds nothing, so the list is empty for that key.
                            Select Case objProgramKey.WhatIsMyTargetModel
                                Case CEnumDefine.TargetModelType.Monochrome
                                    .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                                Case CEnumDefine.TargetModelType.Color
                                    .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                            End Select
                        Case CEnumDefine.SendModeType.Ifax
                            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                        Case Else
                            .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                    End Select
                End With

            ' Scan offers Pdf, CompactPdf, Jpeg and Tiff. A send group that is neither Fax nor
            ' Scan gets an empty list.
            Case CEnumDefine.SendGroupType.Scan
                With objFileFormatItemList
                    .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
                    .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf", "", "")))
                    .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg", "", "")))
                    .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                End With
        End Select

        Return objFileFormatItemList
    End Function

    ''' <summary>
    ''' GetOriginalImageItemList gives Scan keys nine image types. Every other send group gets only
    ''' the first four: Text, TextPhoto, Photo and LowContrastOriginal.
    ''' </summary>
    Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objOriginalImageItemList As New ArrayList

        With objOriginalImageItemList
            If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text", "", "")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo", "", "")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))
                .Add(New CComboBoxListItem("Map", CResource.GetResource("OriginalImage_Map", "", "")))
                .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
                .Add(New CComboBoxListItem("FieryScan", CResource.GetResource("OriginalImage_FieryScan", "", "")))
            Else
                ' Same four values, in the same order, as the start of the Scan list. A value
                ' picked here therefore also appears in the Scan list.
                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text", "", "")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo", "", "")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
            End If
        End With
        Return objOriginalImageItemList
    End Function

    ''' <summary>
    ''' GetAutoColorItemList always offers FullColor and Grayscale. Black is added only for Scan
    ''' keys.
    ''' </summary>
    Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objAutoColorItemList As New ArrayList

        With objAutoColorItemList
            .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor", "", "")))
            .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale", "", "")))
            If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black", "", "")))
            End If
        End With

        Return objAutoColorItemList
    End Function

    ''' <summary>
    ''' GetDensityItemList stores the density as signed text from 9 down to -9, darkest first. The
    ''' steps are not even: 9, 6, 4, 2, 0, -2, -4, -6, -9, so stored values outside this set will
    ''' not match any entry.
    ''' </summary>
    Public Shared Function GetDensityItemList() As ArrayList
        Dim objDensityItemList As New ArrayList

        With objDensityItemList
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

        Return objDensityItemList
    End Function

    ''' <summary>
    ''' GetBackDensityItemList runs from -2 to 6. The range is not centred on 0: two steps on the D
    ''' side and six on the L side.
    ''' </summary>
    Public Shared Function GetBackDensityItemList() As ArrayList
        Dim objBackDensityItemList As New ArrayList

        With objBackDensityItemList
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

        Return objBackDensityItemList
    End Function

    ''' <summary>
    ''' GetColorGroundRemovalItemList uses the symmetric range -4 to 4 and reuses the BackDensity
    ''' resource texts, so it shows the same labels as background density for the shared values.
    ''' </summary>
    Public Shared Function GetColorGroundRemovalItemList() As ArrayList
        Dim objBackDensityItemList As New ArrayList

        With objBackDensityItemList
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

        Return objBackDensityItemList
    End Function

    ''' <summary>
    ''' GetBrightnessItemList has nineteen entries from -9 to 9 in steps of one. Each resource key
    ''' ends in M or P plus the magnitude, or 0.
    ''' </summary>
    Public Shared Function GetBrightnessItemList() As ArrayList
        Dim objBrightnessItemList As New ArrayList

        With objBrightnessItemList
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

        Return objBrightnessItemList
    End Function

    ''' <summary>
    ''' GetSharpnessItemList stores -9 to 9 in steps of three, and its labels count steps. For
    ''' example, the stored value "6" shows the Sharpness_P2 text, and "-9" shows Sharpness_M3.
    ''' </summary>
    Public Shared Function GetSharpnessItemList() As ArrayList
        Dim objSharpnessItemList As New ArrayList

        With objSharpnessItemList
            .Add(New CComboBoxListItem("-9", CResource.GetResource("Sharpness_M3", "", "")))
            .Add(New CComboBoxListItem("-6", CResource.GetResource("Sharpness_M2", "", "")))
            .Add(New CComboBoxListItem("-3", CResource.GetResource("Sharpness_M1", "", "")))
            .Add(New CComboBoxListItem("0", CResource.GetResource("Sharpness_0", "", "")))
            .Add(New CComboBoxListItem("3", CResource.GetResource("Sharpness_P1", "", "")))
            .Add(New CComboBoxListItem("6", CResource.GetResource("Sharpness_P2", "", "")))
            .Add(New CComboBoxListItem("9", CResource.GetResource("Sharpness_P3", "", "")))
        End With

        Return objSharpnessItemList
    End Function

    ''' <summary>
    ''' GetEncipherLevelItemList offers exactly two levels, Level1 and Level3.
    ''' </summary>
    Public Shared Function GetEncipherLevelItemList() As ArrayList
        Dim objEncipherLevelItemList As New ArrayList

        With objEncipherLevelItemList
            .Add(New CComboBoxListItem("Level1", CResource.GetResource("EncipherLevel_Level1", "", "")))
            .Add(New CComboBoxListItem("Level3", CResource.GetResource("EncipherLevel_Level3", "", "")))
        End With

        Return objEncipherLevelItemList
    End Function

    ''' <summary>
    ''' GetPermitChangeLevelItemList offers Type1, Type2, Type3 and Type5 as its four levels.
    ''' </summary>
    Public Shared Function GetPermitChangeLevelItemList() As ArrayList
        Dim objPermitChangeLevelItemList As New ArrayList

        With objPermitChangeLevelItemList
            .Add(New CComboBoxListItem("Type1", CResource.GetResource("PermitChangeLevel_Type1", "", "")))
            .Add(New CComboBoxListItem("Type2", CResource.GetResource("PermitChangeLevel_Type2", "", "")))
            .Add(New CComboBoxListItem("Type3", CResource.GetResource("PermitChangeLevel_Type3", "", "")))
            .Add(New CComboBoxListItem("Type5", CResource.GetResource("PermitChangeLevel_Type5", "", "")))
        End With

        Return objPermitChangeLevelItemList
    End Function


    ''' <summary>
    ''' GetDateStampComDateTypeItemList lists the date types in display order 1, 4, 2, 5, 3. A combo
    ''' index therefore does not equal the number in the stored value.
    ''' </summary>
    Public Shared Function GetDateStampComDateTypeItemList() As ArrayList
        Dim objDateStampComDateTypeItemList As New ArrayList

        With objDateStampComDateTypeItemList
            .Add(New CComboBoxListItem("Date1", CResource.GetResource("DateStampComDateType1", "", "")))
            .Add(New CComboBoxListItem("Date4", CResource.GetResource("DateStampComDateType4", "", "")))
            .Add(New CComboBoxListItem("Date2", CResource.GetResource("DateStampComDateType2", "", "")))
            .Add(New CComboBoxListItem("Date5", CResource.GetResource("DateStampComDateType5", "", "")))
            .Add(New CComboBoxListItem("Date3", CResource.GetResource("DateStampComDateType3", "", "")))
        End With

        Return objDateStampComDateTypeItemList
    End Function

    ''' <summary>
    ''' GetDateStampComTimeTypeItemList puts Off first, so the time part of the date stamp can be
    ''' switched off.
    ''' </summary>
    Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList
        Dim objDateStampComTimeTypeItemList As New ArrayList

        With objDateStampComTimeTypeItemList
            .Add(New CComboBoxListItem("Off", CResource.GetResource("DateStampComTimeTypeOff", "", "")))
            .Add(New CComboBoxListItem("Time1", CResource.GetResource("DateStampComTimeType1", "", "")))
            .Add(New CComboBoxListItem("Time2", CResource.GetResource("DateStampComTimeType2", "", "")))
        End With

        Return objDateStampComTimeTypeItemList
    End Function

    ''' <summary>
    ''' CStr on a Boolean gives "False" and "True", so the stored values here are those two strings,
    ''' not "0" or "1".
    ''' </summary>
    Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList
        Dim objDateStampOnly1stPageItemList As New ArrayList

        With objDateStampOnly1stPageItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampOnly1stPage_False", "", "")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("DateStampOnly1stPage_True", "", "")))
        End With

        Return objDateStampOnly1stPageItemList
    End Function

    ''' <summary>
    ''' GetDateStampComColorTypeItemList lists seven colors in a fixed order, starting with Black.
    ''' </summary>
    Public Shared Function GetDateStampComColorTypeItemList() As ArrayList
        Dim objDateStampComColorTypeItemList As New ArrayList

        With objDateStampComColorTypeItemList
            .Add(New CComboBoxListItem("Black", CResource.GetResource("DateStampComColorBlack", "", "")))
            .Add(New CComboBoxListItem("Red", CResource.GetResource("DateStampComColorRed", "", "")))
            .Add(New CComboBoxListItem("Blue", CResource.GetResource("DateStampComColorBlue", "", "")))
            .Add(New CComboBoxListItem("Green", CResource.GetResource("DateStampComColorGreen", "", "")))
            .Add(New CComboBoxListItem("Yellow", CResource.GetResource("DateStampComColorYellow", "", "")))
            .Add(New CComboBoxListItem("Cyan", CResource.GetResource("DateStampComColorCyan", "", "")))
            .Add(New CComboBoxListItem("Magenta", CResource.GetResource("DateStampComColorMagenta", "", "")))
        End With

        Return objDateStampComColorTypeItemList
    End Function

    ''' <summary>
    ''' GetDateStampCharacterSizeItemList has four point sizes, from 8 to 14 in steps of two.
    ''' </summary>
    Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList
        Dim objDateStampCharacterSizeItemList As New ArrayList

        With objDateStampCharacterSizeItemList
            .Add(New CComboBoxListItem("Point8", CResource.GetResource("DateStampComCharacterSizePoint8", "", "")))
            .Add(New CComboBoxListItem("Point10", CResource.GetResource("DateStampComCharacterSizePoint10", "", "")))
            .Add(New CComboBoxListItem("Point12", CResource.GetResource("DateStampComCharacterSizePoint12", "", "")))
            .Add(New CComboBoxListItem("Point14", CResource.GetResource("DateStampComCharacterSizePoint14", "", "")))
        End With

        Return objDateStampCharacterSizeItemList
    End Function

    ''' <summary>
    ''' MarketArea is compared case-sensitively with "Japan". Any other text picks the _Abroad
    ''' labels, and a MarketArea of Nothing throws a NullReferenceException. The date stamp reuses
    ''' the PageStamp resource keys, and both entries keep the stored values "Serif" and "SunSerif"
    ''' in either market.
    ''' </summary>
    Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
        Dim objDateStampCharacterTypeItemList As New ArrayList

        With objDateStampCharacterTypeItemList
            If MarketArea.Equals("Japan") Then
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
            Else
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
            End If
        End With

        Return objDateStampCharacterTypeItemList
    End Function

    ''' <summary>
    ''' GetDateStampPositionItemList gives the nine positions row by row, top row first, left to
    ''' right within each row.
    ''' </summary>
    Public Shared Function GetDateStampPositionItemList() As ArrayList
        Dim objDateStampPositionItemList As New ArrayList

        With objDateStampPositionItemList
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

        Return objDateStampPositionItemList
    End Function

    ''' <summary>
    ''' The first entry stores the text "False" to mean no horizontal direction. The others store
    ''' "Left" and "Right".
    ''' </summary>
    Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
        Dim objDateStampHorizontalDirectionItemList As New ArrayList

        With objDateStampHorizontalDirectionItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Left", CResource.GetResource("DateStampComHorizontalDirectionLeft", "", "")))
            .Add(New CComboBoxListItem("Right", CResource.GetResource("DateStampComHorizontalDirectionRight", "", "")))
        End With

        Return objDateStampHorizontalDirectionItemList
    End Function

    ''' <summary>
    ''' Same pattern as the horizontal list: "False" means no vertical direction, then "Top" and
    ''' "Bottom".
    ''' </summary>
    Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
        Dim objDateStampVerticalDirectionItemList As New ArrayList

        With objDateStampVerticalDirectionItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Top", CResource.GetResource("DateStampComVerticalDirectionTop", "", "")))
            .Add(New CComboBoxListItem("Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom", "", "")))
        End With

        Return objDateStampVerticalDirectionItemList
    End Function

    ''' <summary>
    ''' The stored value "False" starts page numbering at the page and "True" starts it at the
    ''' chapter, judging by the resource keys chosen.
    ''' </summary>
    Public Shared Function GetPageStampStartPrintItemList() As ArrayList
        Dim objPageStampStartItemList As New ArrayList

        With objPageStampStartItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampStartPage", "", "")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("PageStampStartChapter", "", "")))
        End With

        Return objPageStampStartItemList
    End Function

    ''' <summary>
    ''' Like the date stamp types, the page stamp types use display order 1, 4, 2, 5, 3, so the
    ''' position in the list does not match the stored number.
    ''' </summary>
    Public Shared Function GetPageStampTypeItemList() As ArrayList
        Dim objPageStampComPageTypeItemList As New ArrayList

        With objPageStampComPageTypeItemList
            .Add(New CComboBoxListItem("Page1", CResource.GetResource("PageStampComDatePage1", "", "")))
            .Add(New CComboBoxListItem("Page4", CResource.GetResource("PageStampComDatePage4", "", "")))
            .Add(New CComboBoxListItem("Page2", CResource.GetResource("PageStampComDatePage2", "", "")))
            .Add(New CComboBoxListItem("Page5", CResource.GetResource("PageStampComDatePage5", "", "")))
            .Add(New CComboBoxListItem("Page3", CResource.GetResource("PageStampComDatePage3", "", "")))
        End With

        Return objPageStampComPageTypeItemList
    End Function

    ''' <summary>
    ''' The cover choices are On, FrontOff and None.
    ''' </summary>
    Public Shared Function GetPageStampCoverItemList() As ArrayList
        Dim objPageStampCoverItemList As New ArrayList

        With objPageStampCoverItemList
            .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCoverOn", "", "")))
            .Add(New CComboBoxListItem("FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff", "", "")))
            .Add(New CComboBoxListItem("None", CResource.GetResource("PageStampComStampCoverNone", "", "")))
        End With

        Return objPageStampCoverItemList
    End Function

    ''' <summary>
    ''' The copy-insert choices are On, Off and Skip.
    ''' </summary>
    Public Shared Function GetPageStampCopyInsertItemList() As ArrayList
        Dim objPageStampCopyInsertItemList As New ArrayList

        With objPageStampCopyInsertItemList
            .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCopyInsertOn", "", "")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("PageStampComStampCopyInsertOff", "", "")))
            .Add(New CComboBoxListItem("Skip", CResource.GetResource("PageStampComStampCopyInsertSkip", "", "")))
        End With

        Return objPageStampCopyInsertItemList
    End Function

    ''' <summary>
    ''' GetPageStampComColorTypeItemList uses the same seven colors and order as the date stamp
    ''' colors, but with PageStamp resource texts.
    ''' </summary>
    Public Shared Function GetPageStampComColorTypeItemList() As ArrayList
        Dim objPageStampComColorTypeItemList As New ArrayList

        With objPageStampComColorTypeItemList
            .Add(New CComboBoxListItem("Black", CResource.GetResource("PageStampComColorBlack", "", "")))
            .Add(New CComboBoxListItem("Red", CResource.GetResource("PageStampComColorRed", "", "")))
            .Add(New CComboBoxListItem("Blue", CResource.GetResource("PageStampComColorBlue", "", "")))
            .Add(New CComboBoxListItem("Green", CResource.GetResource("PageStampComColorGreen", "", "")))
            .Add(New CComboBoxListItem("Yellow", CResource.GetResource("PageStampComColorYellow", "", "")))
            .Add(New CComboBoxListItem("Cyan", CResource.GetResource("PageStampComColorCyan", "", "")))
            .Add(New CComboBoxListItem("Magenta", CResource.GetResource("PageStampComColorMagenta", "", "")))
        End With

        Return objPageStampComColorTypeItemList
    End Function


    ''' <summary>
    ''' GetPageStampCharacterSizeItemList has the same four point sizes as the date stamp list.
    ''' </summary>
    Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList
        Dim objPageStampCharacterSizeItemList As New ArrayList

        With objPageStampCharacterSizeItemList
            .Add(New CComboBoxListItem("Point8", CResource.GetResource("PageStampComCharacterSizePoint8", "", "")))
            .Add(New CComboBoxListItem("Point10", CResource.GetResource("PageStampComCharacterSizePoint10", "", "")))
            .Add(New CComboBoxListItem("Point12", CResource.GetResource("PageStampComCharacterSizePoint12", "", "")))
            .Add(New CComboBoxListItem("Point14", CResource.GetResource("PageStampComCharacterSizePoint14", "", "")))
        End With

        Return objPageStampCharacterSizeItemList
    End Function

    ''' <summary>
    ''' Same rules as GetDateStampCharacterTypeItemList: a case-sensitive "Japan" test, and an
    ''' exception when MarketArea is Nothing.
    ''' </summary>
    Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList
        Dim objPageStampCharacterTypeItemList As New ArrayList

        With objPageStampCharacterTypeItemList
            If MarketArea.Equals("Japan") Then
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))
            Else
                .Add(New CComboBoxListItem("Serif", CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))
                .Add(New CComboBoxListItem("SunSerif", CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
            End If
        End With

        Return objPageStampCharacterTypeItemList
    End Function

    ''' <summary>
    ''' GetPageStampPositionItemList has the same nine positions in the same order as the date stamp
    ''' list.
    ''' </summary>
    Public Shared Function GetPageStampPositionItemList() As ArrayList
        Dim objPageStampPositionItemList As New ArrayList

        With objPageStampPositionItemList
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

        Return objPageStampPositionItemList
    End Function

    ''' <summary>
    ''' GetPageStampHorizontalDirectionItemList uses "False" for no direction, as in the date stamp
    ''' lists.
    ''' </summary>
    Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
        Dim objPageStampHorizontalDirectionItemList As New ArrayList

        With objPageStampHorizontalDirectionItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Left", CResource.GetResource("PageStampComHorizontalDirectionLeft", "", "")))
            .Add(New CComboBoxListItem("Right", CResource.GetResource("PageStampComHorizontalDirectionRight", "", "")))
        End With

        Return objPageStampHorizontalDirectionItemList
    End Function

    ''' <summary>
    ''' GetPageStampVerticalDirectionItemList also uses "False" for no direction, then "Top" and
    ''' "Bottom".
    ''' </summary>
    Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
        Dim objPageStampVerticalDirectionItemList As New ArrayList

        With objPageStampVerticalDirectionItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Top", CResource.GetResource("PageStampComVerticalDirectionTop", "", "")))
            .Add(New CComboBoxListItem("Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom", "", "")))
        End With

        Return objPageStampVerticalDirectionItemList
    End Function

    ''' <summary>
    ''' GetStampTypeItemList lists the eight fixed stamp types, Stamp1 to Stamp8, in order.
    ''' </summary>
    Public Shared Function GetStampTypeItemList() As ArrayList
        Dim objStampTypeItemList As New ArrayList

        With objStampTypeItemList
            .Add(New CComboBoxListItem("Stamp1", CResource.GetResource("StampComStampTypeStamp1", "", "")))
            .Add(New CComboBoxListItem("Stamp2", CResource.GetResource("StampComStampTypeStamp2", "", "")))
            .Add(New CComboBoxListItem("Stamp3", CResource.GetResource("StampComStampTypeStamp3", "", "")))
            .Add(New CComboBoxListItem("Stamp4", CResource.GetResource("StampComStampTypeStamp4", "", "")))
            .Add(New CComboBoxListItem("Stamp5", CResource.GetResource("StampComStampTypeStamp5", "", "")))
            .Add(New CComboBoxListItem("Stamp6", CResource.GetResource("StampComStampTypeStamp6", "", "")))
            .Add(New CComboBoxListItem("Stamp7", CResource.GetResource("StampComStampTypeStamp7", "", "")))
            .Add(New CComboBoxListItem("Stamp8", CResource.GetResource("StampComStampTypeStamp8", "", "")))
        End With
        Return objStampTypeItemList
    End Function

    ''' <summary>
    ''' GetStampComColorTypeItemList uses the seven stamp colors, in the same order as the date and
    ''' page stamp lists.
    ''' </summary>
    Public Shared Function GetStampComColorTypeItemList() As ArrayList
        Dim objStampComColorTypeItemList As New ArrayList

        With objStampComColorTypeItemList
            .Add(New CComboBoxListItem("Black", CResource.GetResource("StampComColorBlack", "", "")))
            .Add(New CComboBoxListItem("Red", CResource.GetResource("StampComColorRed", "", "")))
            .Add(New CComboBoxListItem("Blue", CResource.GetResource("StampComColorBlue", "", "")))
            .Add(New CComboBoxListItem("Green", CResource.GetResource("StampComColorGreen", "", "")))
            .Add(New CComboBoxListItem("Yellow", CResource.GetResource("StampComColorYellow", "", "")))
            .Add(New CComboBoxListItem("Cyan", CResource.GetResource("StampComColorCyan", "", "")))
            .Add(New CComboBoxListItem("Magenta", CResource.GetResource("StampComColorMagenta", "", "")))
        End With

        Return objStampComColorTypeItemList
    End Function

    ''' <summary>
    ''' The stored values are "False" and "True" from CStr, as in the date stamp first-page list.
    ''' </summary>
    Public Shared Function GetStampOnly1stPageItemList() As ArrayList
        Dim objStampOnly1stPageItemList As New ArrayList

        With objStampOnly1stPageItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampOnly1stPage_False", "", "")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("StampOnly1stPage_True", "", "")))
        End With

        Return objStampOnly1stPageItemList
    End Function

    ''' <summary>
    ''' GetStampCharacterSizeItemList offers only Large and Small, unlike the point sizes used for
    ''' date and page stamps.
    ''' </summary>
    Public Shared Function GetStampCharacterSizeItemList() As ArrayList
        Dim objStampCharacterSizeItemList As New ArrayList

        With objStampCharacterSizeItemList
            .Add(New CComboBoxListItem("Large", CResource.GetResource("StampComCharacterSizeLarge", "", "")))
            .Add(New CComboBoxListItem("Small", CResource.GetResource("StampComCharacterSizeSmall", "", "")))
        End With

        Return objStampCharacterSizeItemList
    End Function

    ''' <summary>
    ''' GetStampPositionItemList has the same nine positions, in the same row-by-row order, as the
    ''' other stamp lists.
    ''' </summary>
    Public Shared Function GetStampPositionItemList() As ArrayList
        Dim objStampPositionItemList As New ArrayList

        With objStampPositionItemList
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

        Return objStampPositionItemList
    End Function

    ''' <summary>
    ''' GetStampHorizontalDirectionItemList uses "False" for no direction.
    ''' </summary>
    Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList
        Dim objStampHorizontalDirectionItemList As New ArrayList

        With objStampHorizontalDirectionItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComHorizontalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Left", CResource.GetResource("StampComHorizontalDirectionLeft", "", "")))
            .Add(New CComboBoxListItem("Right", CResource.GetResource("StampComHorizontalDirectionRight", "", "")))
        End With

        Return objStampHorizontalDirectionItemList
    End Function

    ''' <summary>
    ''' GetStampVerticalDirectionItemList uses "False" for no direction, then "Top" and "Bottom".
    ''' </summary>
    Public Shared Function GetStampVerticalDirectionItemList() As ArrayList
        Dim objStampVerticalDirectionItemList As New ArrayList

        With objStampVerticalDirectionItemList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComVerticalDirectionNone", "", "")))
            .Add(New CComboBoxListItem("Top", CResource.GetResource("StampComVerticalDirectionTop", "", "")))
            .Add(New CComboBoxListItem("Bottom", CResource.GetResource("StampComHorizontalDirectionBottom", "", "")))
        End With

        Return objStampVerticalDirectionItemList
    End Function

    ''' <summary>
    ''' FixedStamp is always offered. UserStamp appears only when IsEntriedUserStamp is True, which
    ''' callers can get from ChkEntryUserStamp.
    ''' </summary>
    Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
        Dim objStampTypeSelectItemList As New ArrayList

        With objStampTypeSelectItemList
            .Add(New CComboBoxListItem("FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp", "", "")))
            If IsEntriedUserStamp = True Then
                .Add(New CComboBoxListItem("UserStamp", CResource.GetResource("StampTypeSelectUserStamp", "", "")))
            End If
        End With

        Return objStampTypeSelectItemList
    End Function

    ''' <summary>
    ''' GetRegistStampItemList adds one entry for each registered stamp whose Entry text equals
    ''' "true" in any case. The stored value is DownloadFileID, and the shown text is the ID, " | ",
    ''' then the name; for example ID "3" and name "Approved" show as "3 | Approved". Stamps with
    ''' any other Entry text are left out.
    ''' </summary>
    Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV67.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList
        Dim objRegistStampItemList As New ArrayList
        Dim StrRegistStamp As String
        For wCounter As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
            ' Both sides are lowered, so "True", "TRUE" and "true" all count as registered.
            If objFileListStamp.RegistFileStampList.Item(wCounter).Entry.ToLower = CStr(True).ToLower Then
                StrRegistStamp = objFileListStamp.RegistFileStampList.Item(wCounter).DownloadFileID & " | " & _
                objFileListStamp.RegistFileStampList.Item(wCounter).Name
                objRegistStampItemList.Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList.Item(wCounter).DownloadFileID, _
                                                                StrRegistStamp))

            End If
        Next
        Return objRegistStampItemList
    End Function

    ''' <summary>
    ''' GetSpecialOriginItemList always offers MixedSameWidth. MixedDiffWidth and ZFold appear only
    ''' when the device is not an A4 device, so an A4 device gets two or three entries and others
    ''' four or five.
    ''' </summary>
    Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                                    ByVal myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As ArrayList
        Dim objSpecialOriginItemList As New ArrayList
        ' The model type is read once here and used only for the LongOrigin decision below.
        Dim myModelType As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        With objSpecialOriginItemList
            .Add(New CComboBoxListItem("MixedSameWidth", CResource.GetResource("SpacialOrigin_MixedSameWidth", "", "")))
            If myDeviceInfo.IsA4Device = False Then
                .Add(New CComboBoxListItem("MixedDiffWidth", CResource.GetResource("SpacialOrigin_MixedDiffWidth", "", "")))
            End If
            If myDeviceInfo.IsA4Device = False Then
                .Add(New CComboBoxListItem("ZFold", CResource.GetResource("SpacialOrigin_Zfold", "", "")))
            End If
            ' LongOrigin is left out only for Fax keys on S0_Solution_With_No_Hdd and P0_Performance_With_No_Hdd.
            If objProgramKey.WhatIsMySendMode = CEnumDefine.SendModeType.Fax Then
                If myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd OrElse myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd Then
                    'nop
                Else
                    .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))
                End If
            Else
                .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))
            End If
        End With
        Return objSpecialOriginItemList
    End Function


    ''' <summary>
    ''' This overload reads the file format from the key's own ScanConfiguration.FileFormat. 200 and
    ''' 300 dpi are always offered, and 400 and 600 dpi depend on that format. The format test is a
    ''' case-sensitive Equals, and a FileFormat of Nothing throws.
    ''' </summary>
    Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                                        ByVal myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As ArrayList

        Dim objResolutionItemList As New ArrayList
        Dim MyFileFormat As String = objProgramKey.ScanConfiguration.FileFormat
        Dim myModelType As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        ' The three flags are set only in the branch that needs them. The other branches leave
        ' them False and unused.
        Dim AppoptionCompact, AppoptionAll, IsSupportOOXML As Boolean
        With objResolutionItemList
            .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
            .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel", "", "")))

            ' For example, CompactPdf on P1_Performance_With_Hdd with IsFileTypeNoLicence True
            ' gives all four resolutions, while the same format on S0_Solution_With_No_Hdd gives
            ' only 200 and 300 dpi.
            If MyFileFormat.Equals("CompactPdf") Then
                ' The first = assigns and the rest compare, so AppoptionAll is True only for
                ' S0_Solution_With_No_Hdd or P0_Performance_With_No_Hdd. Or evaluates both comparisons, which changes nothing here.
                AppoptionAll = myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd Or myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd
                AppoptionCompact = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                ' Not binds tighter than And, so this reads (Not AppoptionAll) And
                ' AppoptionCompact. CompactPdf gets 400 and 600 dpi only on models other than
                ' S0_Solution_With_No_Hdd and P0_Performance_With_No_Hdd that also report IsFileTypeNoLicence.
                If Not AppoptionAll And AppoptionCompact Then
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            ElseIf MyFileFormat.Equals("OfficeOpenXml") Then
                IsSupportOOXML = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If IsSupportOOXML Then
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            Else

                ' Every other format, Pdf and Jpeg among them, gets all four resolutions without
                ' any device check.
                .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))

            End If
        End With

        Return objResolutionItemList
    End Function


    ''' <summary>
    ''' This overload takes the file format as a parameter instead of reading it from the key. A
    ''' caller can list resolutions for a format the user has picked but that is not yet stored in
    ''' the key. Otherwise it follows the same rules as the overload above.
    ''' </summary>
    Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey, _
                                                      ByVal myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, ByVal myFileFormat As String) As ArrayList

        Dim objResolutionItemList As New ArrayList
        Dim myModelType As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType
        Dim AppoptionAll, AppoptionCompact, IsSupportOOXML As Boolean
        With objResolutionItemList
            .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel", "", "")))
            .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel", "", "")))

            If myFileFormat.Equals("CompactPdf") Then
                ' AppoptionAll is True only for S0_Solution_With_No_Hdd or P0_Performance_With_No_Hdd; the first = assigns and the
                ' others compare.
                AppoptionAll = myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd Or myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd
                AppoptionCompact = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                ' Not binds tighter than And here too, so 400 and 600 dpi need a model other than
                ' the two no-Hdd models and IsFileTypeNoLicence True.
                If Not AppoptionAll And AppoptionCompact Then
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            ElseIf myFileFormat.Equals("OfficeOpenXml") Then
                ' As in the other overload, OfficeOpenXml gets 400 and 600 dpi only when
                ' IsFileTypeNoLicence is True, whatever the model.
                IsSupportOOXML = myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence
                If IsSupportOOXML Then
                    .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                    .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))
                End If
            Else

                .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))
                .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))

            End If
        End With

        Return objResolutionItemList
    End Function

    ''' <summary>
    ''' GetFaxResolutionMoselItemList always returns the same four fax modes, from Normal to
    ''' UltraSuperFine, using ScanType_Dpi resource texts rather than the FaxType texts of
    ''' GetResolutionItemList.
    ''' </summary>
    Public Shared Function GetFaxResolutionMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objResolutionItemList As New ArrayList

        With objResolutionItemList
            .Add(New CComboBoxListItem("Normal", CResource.GetResource("ScanType_Dpi_Normal", "", "")))
            .Add(New CComboBoxListItem("Fine", CResource.GetResource("ScanType_Dpi_Fine", "", "")))
            .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("ScanType_Dpi_SuperFine", "", "")))
            .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("ScanType_Dpi_UltraSuperFine", "", "")))
        End With

        Return objResolutionItemList
    End Function

    ''' <summary>
    ''' GetOriginalImageMoselItemList offers seven fixed types, then Custom when
    ''' IsSupportCustomDocumentMode is True, then FieryScan only when the key already holds that
    ''' type, and SimpleBinary last.
    ''' </summary>
    Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                                         ByVal IsSupportCustomDocumentMode As Boolean) As ArrayList

        Dim objOriginalImageItemList As New ArrayList

        With objOriginalImageItemList

            .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text", "", "")))
            .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))
            .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo", "", "")))
            .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
            .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))
            .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))
            .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
            If IsSupportCustomDocumentMode Then
                .Add(New CComboBoxListItem("Custom", CResource.GetResource("OriginalImage_Custom", "", "")))
            End If
            ' FieryScan is listed only when the key's current type is already FieryScan. A key
            ' that has it can still show it, but a key without it cannot pick it from this list. A
            ' type of Nothing throws here.
            If objProgramKey.ScanConfiguration.OriginalImage.Type.Equals("FieryScan") Then
                .Add(New CComboBoxListItem("FieryScan", CResource.GetResource("OriginalImage_FieryScan", "", "")))
            End If
            .Add(New CComboBoxListItem("SimpleBinary", CResource.GetResource("OriginalImage_SimpleBinary", "", "")))

        End With
        Return objOriginalImageItemList
    End Function

    ''' <summary>
    ''' GetAutoColorMoselItemList always returns FullColor, Grayscale and Black, whatever the key's
    ''' send group.
    ''' </summary>
    Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList

        Dim objAutoColorItemList As New ArrayList
        With objAutoColorItemList
            .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor", "", "")))
            .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale", "", "")))
            .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black", "", "")))

        End With

        Return objAutoColorItemList
    End Function

    ''' <summary>
    ''' GetFileFormatMoselItemList always offers Pdf, CompactPdf, Jpeg, Tiff and OfficeOpenXml, and
    ''' adds Xps, CompactXps, Docx and Xlsx according to the model and device flags. For example,
    ''' P1_Performance_With_Hdd with IsFileTypeNoLicence, isCompactXPS and IsHighiyEfficient all
    ''' True gives nine formats. S0_Solution_With_No_Hdd gives only the basic five.
    ''' </summary>
    Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                                    ByVal isCompactXPS As Boolean,
                                                    ByVal IsHighiyEfficient As Boolean,
                                                    ByVal myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As ArrayList

        Dim objFileFormatItemList As New ArrayList
        ' The model type is read once here and used for both the Xps conditions and the Docx and
        ' Xlsx condition.
        Dim myModelType As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType


        With objFileFormatItemList


            .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
            .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf", "", "")))
            .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg", "", "")))
            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))

            ' Xps needs a model other than S0_Solution_With_No_Hdd and P0_Performance_With_No_Hdd together with
            ' IsFileTypeNoLicence. CompactXps also needs isCompactXPS.
            If Not (myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd) _
            And Not (myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd) _
            And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps", "", "")))
            End If
            ' AndAlso skips the rest when isCompactXPS is False. Inside the brackets, And
            ' evaluates all three parts, so IsFileTypeNoLicence is read whenever isCompactXPS is
            ' True.
            If (isCompactXPS = True) AndAlso (Not (myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd) _
            And Not (myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd) _
            And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence) Then
                .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps", "", "")))
            End If
            ' OfficeOpenXml is always offered, before the optional Docx and Xlsx entries.
            .Add(New CComboBoxListItem("OfficeOpenXml", CResource.GetResource("ScanFaxType_OfficeOpenXml", "", "")))
            ' Docx and Xlsx are offered only on P1_Performance_With_Hdd with IsHighiyEfficient set.
            If IsHighiyEfficient = True AndAlso myModelType = CDevice.DeviceModelType.P1_Performance_With_Hdd Then
                .Add(New CComboBoxListItem("Docx", CResource.GetResource("ScanFaxType_Docx", "", "")))
                .Add(New CComboBoxListItem("Xlsx", CResource.GetResource("ScanFaxType_Xlsx", "", "")))
            End If
        End With

        Return objFileFormatItemList
    End Function
    '--------------------------------------------------SP-4134 No Use Compact PDF------------------------------------------
    Public Shared Function GetFileFormatMoselItemList_NoCompactPdf(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                                  ByVal isCompactXPS As Boolean,
                                                  ByVal IsHighiyEfficient As Boolean,
                                                  ByVal myDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As ArrayList

        ' Same rules and order as GetFileFormatMoselItemList, except that CompactPdf is never
        ' offered. A key that already holds CompactPdf will not find its value in this list.
        Dim objFileFormatItemList As New ArrayList
        Dim myModelType As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice.DeviceModelType = myDeviceInfo.GetMyModelType


        With objFileFormatItemList


            .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))
            .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg", "", "")))
            .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))

            ' Xps needs a model other than S0_Solution_With_No_Hdd and P0_Performance_With_No_Hdd,
            ' and IsFileTypeNoLicence True.
            If Not (myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd) _
            And Not (myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd) _
            And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence Then
                .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps", "", "")))
            End If
            If (isCompactXPS = True) AndAlso (Not (myModelType = CDevice.DeviceModelType.S0_Solution_With_No_Hdd) _
            And Not (myModelType = CDevice.DeviceModelType.P0_Performance_With_No_Hdd) _
            And myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsFileTypeNoLicence) Then
                .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps", "", "")))
            End If
            .Add(New CComboBoxListItem("OfficeOpenXml", CResource.GetResource("ScanFaxType_OfficeOpenXml", "", "")))
            ' Docx and Xlsx need IsHighiyEfficient True on P1_Performance_With_Hdd, exactly as in
            ' the list that includes CompactPdf.
            If IsHighiyEfficient = True AndAlso myModelType = CDevice.DeviceModelType.P1_Performance_With_Hdd Then
                .Add(New CComboBoxListItem("Docx", CResource.GetResource("ScanFaxType_Docx", "", "")))
                .Add(New CComboBoxListItem("Xlsx", CResource.GetResource("ScanFaxType_Xlsx", "", "")))
            End If
        End With

        Return objFileFormatItemList
    End Function
    '----------------------------------------------------------------------------------------------------------------------
    Public Shared Function GetPdfMergeTypeItemList() As ArrayList
        ' GetPdfMergeTypeItemList offers the two merge types, Image and Character.
        Dim objPdfMergeTypeItemList As New ArrayList

        With objPdfMergeTypeItemList
            .Add(New CComboBoxListItem("Image", CResource.GetResource("PdfMergeType_Image", "", "")))
            .Add(New CComboBoxListItem("Character", CResource.GetResource("PdfMergeType_Character", "", "")))
        End With

        Return objPdfMergeTypeItemList
    End Function

    ''' <summary>
    ''' GetPaperSizeItemList builds the full paper list: fourteen fixed sizes, then at most one Fls
    ''' size for the device's WhatIsMyFoolsCap value, then the extra sizes for the device's market
    ''' area. For example, a Japan device with Fls2 gets 14 + 1 + 3 = 18 entries.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice,
                                     ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objPaperSizeItemList As New ArrayList

        With objPaperSizeItemList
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
            .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))
            .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))
            .Add(New CComboBoxListItem("8K_3", CResource.GetResource("SizeCode_8K_3", "", "")))
            .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3", "", "")))

            ' Only one Fls entry is ever added, the one matching the device. None and any other
            ' value add nothing.
            Select Case objDeviceInfo.WhatIsMyFoolsCap
                Case CEnumDefine.FoolsCapType.Fls1
                    .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1", "", "")))
                Case CEnumDefine.FoolsCapType.Fls2
                    .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2", "", "")))
                Case CEnumDefine.FoolsCapType.Fls3
                    .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3", "", "")))
                Case CEnumDefine.FoolsCapType.Fls4
                    .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4", "", "")))
                Case CEnumDefine.FoolsCapType.Fls5
                    .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5", "", "")))
                Case CEnumDefine.FoolsCapType.Fls6
                    .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6", "", "")))
                Case CEnumDefine.FoolsCapType.None
                Case Else
            End Select

            ' Market areas other than Japan, NorthAmerica and Europe get no extra sizes, and no
            ' Case Else is needed for that.
            Select Case objDeviceInfo.WhatIsMyMarketArea
                Case CEnumDefine.MarketAreaType.Japan
                    .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard", "", "")))
                    .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE", "", "")))
                    .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL", "", "")))
                Case CEnumDefine.MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6", "", "")))
                    .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5", "", "")))
                    .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325", "", "")))
                Case CEnumDefine.MarketAreaType.Europe
                    .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6", "", "")))
                    .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13", "", "")))
                    .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15", "", "")))
                    .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18", "", "")))
            End Select
        End With
        Return objPaperSizeItemList
    End Function


    ''' <summary>
    ''' GetPaperSizeItemListForA4Device leaves out the larger sizes A3, B4, In11x17 and 8K_3, so it
    ''' starts with ten fixed sizes. It adds the Fls and market sizes, then five more sizes that
    ''' every device gets.
    ''' </summary>
    Public Shared Function GetPaperSizeItemListForA4Device(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice,
                                     ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As ArrayList
        Dim objPaperSizeItemList As New ArrayList

        With objPaperSizeItemList
            .Add(New CComboBoxListItem("A4", CResource.GetResource("SizeCode_A4", "", "")))
            .Add(New CComboBoxListItem("B5", CResource.GetResource("SizeCode_B5", "", "")))
            .Add(New CComboBoxListItem("A5", CResource.GetResource("SizeCode_A5", "", "")))
            .Add(New CComboBoxListItem("B6", CResource.GetResource("SizeCode_B6", "", "")))
            .Add(New CComboBoxListItem("A6", CResource.GetResource("SizeCode_A6", "", "")))
            .Add(New CComboBoxListItem("In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14", "", "")))
            .Add(New CComboBoxListItem("In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11", "", "")))
            .Add(New CComboBoxListItem("In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))
            .Add(New CComboBoxListItem("In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))
            .Add(New CComboBoxListItem("16K_3", CResource.GetResource("SizeCode_16K_3", "", "")))

            ' There is no case for Fls4 in this list. A device reporting Fls4 falls into Case Else
            ' and gets no Fls entry here.
            Select Case objDeviceInfo.WhatIsMyFoolsCap
                Case CEnumDefine.FoolsCapType.Fls1
                    .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1", "", "")))
                Case CEnumDefine.FoolsCapType.Fls2
                    .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2", "", "")))
                Case CEnumDefine.FoolsCapType.Fls3
                    .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3", "", "")))
                Case CEnumDefine.FoolsCapType.Fls5
                    .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5", "", "")))
                Case CEnumDefine.FoolsCapType.Fls6
                    .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6", "", "")))
                Case CEnumDefine.FoolsCapType.None
                Case Else
            End Select

            Select Case objDeviceInfo.WhatIsMyMarketArea
                Case CEnumDefine.MarketAreaType.Japan
                    .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard", "", "")))
                    .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE", "", "")))
                    .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL", "", "")))
                Case CEnumDefine.MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6", "", "")))
                    .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5", "", "")))
                    .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325", "", "")))
                Case CEnumDefine.MarketAreaType.Europe
                    .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6", "", "")))
                    .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13", "", "")))
                    .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15", "", "")))
                    .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18", "", "")))
            End Select
            ' These five sizes are added after the market-area sizes for every A4 device. For
            ' example, a Japan device with Fls1 gets 10 + 1 + 3 + 5 = 19 entries.
            .Add(New CComboBoxListItem("JapaneseDoublePostCard", CResource.GetResource("SizeCode_JapaneseDoublePostCard", "", "")))
            .Add(New CComboBoxListItem("In8x10", CResource.GetResource("SizeCode_In8x10", "", "")))
            .Add(New CComboBoxListItem("In8_1_2x12_11_16", CResource.GetResource("SizeCode_In8_1_2x12_11_16", "", "")))
            .Add(New CComboBoxListItem("In8x10_1_2", CResource.GetResource("SizeCode_In8x10_1_2", "", "")))
            .Add(New CComboBoxListItem("B5_ISO", CResource.GetResource("SizeCode_B5_ISO", "", "")))
        End With
        Return objPaperSizeItemList
    End Function

    ''' <summary>
    ''' CreateListColumns defines the five list columns: status, number, name, send mode and
    ''' address. Each column gets its SUBITEM constant as its index, a resource title, a width and
    ''' an alignment. The address column gets -2 instead of a pixel width.
    ''' </summary>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_ProgramKeyName", "", ""), 150, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection

    End Function

    ''' <summary>
    ''' ResetListColumns rebuilds the list view's headers from a column collection, usually the one
    ''' from CreateListColumns.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection,
                                       ByVal lstView As ListView)

        With lstView
            ' ListView.Clear removes all items as well as all columns. Rows have to be filled in
            ' again after this call.
            .Clear()

            'create columns
            For Each objColumn As CListView.CListColumn In objListColumnCollection
                ' Columns are added in collection order. That order is what makes the SUBITEM
                ' constants line up with the headers.
                objColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

    ''' <summary>
    ''' SettingDefaultCollection fills in the key defaults before editing. Keys that do not exist
    ''' get the full scan and fax defaults. Existing keys only have an empty or zero original size
    ''' set to 30 by 30, and an empty or zero zoom set to 1. Every key then has an FTP port of "0"
    ''' changed to 21 and a WebDAV port of "0" changed to 80.
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection,
                                               ByVal IsA4Device As Boolean)
        For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            If objProgramKey.IsExist = False Then
                SetDefaultValue_ScanFax(objProgramKey, IsA4Device)
            Else
                With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                    ' An empty X is caught first, so CDbl never sees an empty string. Text that is
                    ' neither empty nor numeric still makes CDbl throw, and that stops the loop.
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
                    ' The zoom uses the same empty-or-zero test as the size above, but its default
                    ' is "1" instead of "30".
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
                ' Only the exact text "0" is replaced. An empty port or "00" is left as it is.
                If .PortNo = "0" Then
                    .PortNo = CStr(21)
                End If

            End With

            With objProgramKey.SendConfiguration.AddressInfo.WebDavMode
                ' Same rule as the FTP port: only the exact text "0" becomes "80".
                If .PortNo = "0" Then
                    .PortNo = CStr(80)
                End If

            End With
        Next objProgramKey
    End Sub


    ''' <summary>
    ''' SettingDefault resets a key to defaults but keeps its identity: the name, send group, send
    ''' mode and network fax model are saved, the key is cleared by SetDefault(False), and the four
    ''' values are put back. The scan and fax defaults and the licence defaults are applied after
    ''' that.
    ''' </summary>
    Public Shared Sub SettingDefault(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                     ByVal IsA4Device As Boolean)
        ' The four values are read before SetDefault runs, because SetDefault overwrites them on
        ' the key.
        Dim tmpName As String = objProgramKey.Name
        Dim tmpSendGroup As String = objProgramKey.SendConfiguration.SendGroup
        Dim tmpSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
        Dim tmpModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

        With objProgramKey
            .SetDefault(False)

            .Name = tmpName

            With .SendConfiguration
                .SendGroup = tmpSendGroup
                .AddressInfo.SendMode = tmpSendMode
            End With


            .FaxConfiguration.NetworkFaxMode.Model = tmpModel

        End With

        ' SetDefaultValue_ScanFax is called after the restore. It branches on the key's
        ' WhatIsMySendMode and WhatIsMyTargetModel as restored.
        SetDefaultValue_ScanFax(objProgramKey, IsA4Device)
        SetDefaultValue_Reffer(objProgramKey)

    End Sub

    ''' <summary>
    ''' SetDefaultValue_Reffer only forwards to the key's ReferLicence.SetDefault.
    ''' </summary>
    Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey)
        objProgramKey.ReferLicence.SetDefault()
    End Sub

    ''' <summary>
    ''' SetDefaultValue_ScanFax builds a fresh CProgramKey as a template, changes some of its scan
    ''' settings, and copies its whole ScanConfiguration onto the key. For IPAddressFax or SipFax
    ''' keys whose target model is not Monochrome, it also copies a color setting.
    ''' </summary>
    Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey,
                                              ByVal IsA4Device As Boolean)
        ' Only the template's scan settings, and in one branch its color info, reach
        ' objProgramKey. Other parts of the template are discarded.
        Dim objWorkProgramKey As New DataObjectV67.Device.Address.CProgramKey

        If IsA4Device Then
            ' On A4 devices the template's original size takes its A4 default before the fixed
            ' dimension values below are written.
            objWorkProgramKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
        End If
        With objWorkProgramKey
            .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
            ' The template's size dimensions are set to "30" by "30". These are the same values
            ' SettingDefaultCollection uses to fill an empty or zero size.
            .ScanConfiguration.OriginalSize.Dimension.X = "30"
            .ScanConfiguration.OriginalSize.Dimension.Y = "30"
            .ScanConfiguration.OriginalErase.IsFrameErase = True

            Select Case objProgramKey.WhatIsMySendMode
                Case CEnumDefine.SendModeType.IPAddressFax, CEnumDefine.SendModeType.SipFax
                    Select Case objProgramKey.WhatIsMyTargetModel
                        Case CEnumDefine.TargetModelType.Monochrome
                            ' Every branch sets the file format to Pdf. Only the color settings
                            ' differ between the target models.
                            .ScanConfiguration.FileFormat = "Pdf"
                        Case Else
                            .ScanConfiguration.FileFormat = "Pdf"
                            ' For IPAddressFax or SipFax with any target model other than
                            ' Monochrome, auto color is switched off and the mode set to Black
                            ' before the color info is copied.
                            .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                            .JobCommonConfiguration.ColorInfo.Mode = "Black"
                            ' The color info is copied onto the key inside this branch, so keys in
                            ' other send modes keep their own color settings.
                            objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy
                    End Select

                Case Else
                    .ScanConfiguration.FileFormat = "Pdf"

            End Select
            ' The key's scan configuration is replaced by a copy of the template's, so no scan
            ' setting of the key is kept. Copy keeps the key from sharing objects with the
            ' template.
            objProgramKey.ScanConfiguration = .ScanConfiguration.Copy

        End With

    End Sub


    ''' <summary>
    ''' DeleteProgramKey marks the key as deleted instead of removing it from its collection. Keys
    ''' with the flag Registered, Appended, Modified or NotRegistered are set to OnError, and the
    ''' name is cleared for every key.
    ''' </summary>
    Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey)

        With objProgramKey
            ' Flags not listed in the cases keep their value. Only the name is cleared for such
            ' keys.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended
                    .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError

                Case CEnumDefine.EEditFlag.Modified
                    .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError

                Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.NotRegistered
                    .EditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError

            End Select
            ' The name is cleared even when the edit flag is left unchanged.
            .Name = ""

        End With

    End Sub

    ''' <summary>
    ''' GetCompressionItemList offers MMR, MR and MH in that order.
    ''' </summary>
    Public Shared Function GetCompressionItemList() As ArrayList
        Dim objCompressionItemList As New ArrayList()
        With objCompressionItemList
            .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Resolution_Mmr", "", "")))
            .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Resolution_Mr", "", "")))
            .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Resolution_Mh", "", "")))
        End With
        Return objCompressionItemList
    End Function

    ''' <summary>
    ''' This overload always uses the A3, B4 and A4 labels, whatever the market.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList() As ArrayList
        Dim objPaperSizeItemList As New ArrayList
        With objPaperSizeItemList
            .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3", "", "")))
            .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4", "", "")))
            .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4", "", "")))
        End With
        Return objPaperSizeItemList
    End Function

    ''' <summary>
    ''' For NorthAmerica the stored values stay A3, B4 and A4, but the texts shown are Ledger, Legal
    ''' and Letter. The value saved in the key is the same in every market.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As ArrayList
        Dim objPaperSizeItemList As New ArrayList
        With objPaperSizeItemList
            Select Case objDeviceInfo.WhatIsMyMarketArea
                Case DataObjectV67.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                    .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger", "", "")))
                    .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal", "", "")))
                    .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter", "", "")))
                Case Else
                    .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3", "", "")))
                    .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4", "", "")))
                    .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4", "", "")))
            End Select
        End With
        Return objPaperSizeItemList
    End Function

    ''' <summary>
    ''' GetResolutionItemList without arguments lists four resolutions from highest to lowest. The
    ''' values use underscores, such as "600_600", not the "Dpi600x600" form of the scan lists.
    ''' </summary>
    Public Shared Function GetResolutionItemList() As ArrayList
        Dim objResolutionItemList As New ArrayList
        With objResolutionItemList
            .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Compression_600_600", "", "")))
            .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Compression_400_400", "", "")))
            .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Compression_200_200", "", "")))
            .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Compression_200_100", "", "")))
        End With
        Return objResolutionItemList
    End Function

    ''' <summary>
    ''' GetSelectLanguageItemList builds one entry for each language the device reports, in the
    ''' device's order, with the code as the stored value.
    ''' </summary>
    Public Shared Function GetSelectLanguageItemList(ByVal SearchablePdfLanguageList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection) As ArrayList
        Dim objSelectLanguageItemList As New ArrayList
        Dim objSearchablePdfLanguage As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
        With objSelectLanguageItemList
            ' An empty collection gives one blank entry, so the combo box is never empty. A
            ' collection of Nothing throws at Count.
            If SearchablePdfLanguageList.Count < 1 Then
                .Add(New CComboBoxListItem("", ""))
            Else
                For Each objSearchablePdfLanguage In SearchablePdfLanguageList
                    ' Codes are matched case-sensitively. A code missing from this list, or
                    ' written in another case such as "ja", adds no entry, so the result can be
                    ' shorter than the device list or even empty.
                    Select Case objSearchablePdfLanguage.Language
                        Case "Ja"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ja", "", "")))
                        Case "En"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_En", "", "")))
                        Case "Fr"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Fr", "", "")))
                        Case "It"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_It", "", "")))
                        Case "De"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_De", "", "")))
                        Case "Es"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Es", "", "")))
                        Case "Zh_Cn"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Zh_Cn", "", "")))
                        Case "Zh_Tw"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Zh_Tw", "", "")))
                        Case "Ko"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ko", "", "")))
                        Case "Nl"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Nl", "", "")))
                        Case "Da"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Da", "", "")))
                        Case "No"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_No", "", "")))
                        Case "Sv"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Sv", "", "")))
                        Case "Fi"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Fi", "", "")))
                        Case "Pt"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Pt", "", "")))
                        Case "Tr"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Tr", "", "")))
                        Case "El"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_El", "", "")))
                        Case "Cs"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Cs", "", "")))
                        Case "Pl"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Pl", "", "")))
                        Case "Hu"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Hu", "", "")))
                        Case "Sk"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Sk", "", "")))
                        Case "Ru"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ru", "", "")))
                        Case "Ca"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ca", "", "")))
                        Case "Lt"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Lt", "", "")))
                        Case "Et"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Et", "", "")))
                        Case "Lv"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Lv", "", "")))
                        Case "Sl"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Sl", "", "")))
                        Case "Ro"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Ro", "", "")))
                        Case "Uk"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Uk", "", "")))
                        Case "Bg"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Bg", "", "")))
                        Case "Hr"
                            .Add(New CComboBoxListItem(objSearchablePdfLanguage.Language, CResource.GetResource("Language_Hr", "", "")))
                    End Select
                Next objSearchablePdfLanguage
            End If

        End With
        Return objSelectLanguageItemList
    End Function
    ''' <summary>
    ''' GetOutputTypeItemList gives only ImageOnly when OCR is off. With OCR on, the choices depend
    ''' on the file format; for example, "Docx" gives three entries and "Xlsx" two.
    ''' </summary>
    Public Shared Function GetOutputTypeItemList(ByVal IsOcrEnable As Boolean, Optional ByVal sFileFormat As String="") As ArrayList
        Dim objOutputTypeItemList As New ArrayList
        With objOutputTypeItemList
            If IsOcrEnable = True Then
                ' The format match is case-sensitive. The default empty sFileFormat, and any other
                ' format, falls to Case Else and gets ImageOnly even with OCR on.
                Select Case sFileFormat
                    Case "OfficeOpenXml"
                        .Add(New CComboBoxListItem("ImagePreference", CResource.GetResource("OutputType_ImagePreference", "", "")))
                    Case "Docx"
                        .Add(New CComboBoxListItem("TextPreference", CResource.GetResource("OutputType_TextPreference", "", "")))
                        .Add(New CComboBoxListItem("ImagePreference", CResource.GetResource("OutputType_ImagePreference", "", "")))
                        .Add(New CComboBoxListItem("ImageAndText", CResource.GetResource("OutputType_ImageAndText", "", "")))
                    Case "Xlsx"
                        .Add(New CComboBoxListItem("ImageAndText", CResource.GetResource("OutputType_ImageAndText", "", "")))
                        .Add(New CComboBoxListItem("TextOnly", CResource.GetResource("OutputType_TextOnly", "", "")))
                    Case Else
                        .Add(New CComboBoxListItem("ImageOnly", CResource.GetResource("OutputType_ImageOnly", "", "")))
                End Select
            Else
                .Add(New CComboBoxListItem("ImageOnly", CResource.GetResource("OutputType_ImageOnly", "", "")))
            End If
        End With
        Return objOutputTypeItemList
    End Function
    ''' <summary>
    ''' GetPdf_A offers the two PDF/A levels 1a and 1b, and Off last.
    ''' </summary>
    Public Shared Function GetPdf_A() As ArrayList
        Dim objPdf_AItemList As New ArrayList
        With objPdf_AItemList
            .Add(New CComboBoxListItem("Pdf_A_1a", CResource.GetResource("Pdf_A_1a", "", "")))
            .Add(New CComboBoxListItem("Pdf_A_1b", CResource.GetResource("Pdf_A_1b", "", "")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("Pdf_A_Off", "", "")))
        End With
        Return objPdf_AItemList
    End Function
    ''' <summary>
    ''' ChkEntryUserStamp returns True if any registered stamp has an Entry that converts to True.
    ''' An empty list returns False.
    ''' </summary>
    Public Shared Function ChkEntryUserStamp(objFileListStamp As DataObjectV67.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
        Dim bolIsEntryUserStamp As Boolean = False
        For wCounter As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
            ' Once one stamp sets the flag to True, the AndAlso test fails for every later stamp,
            ' so the flag stays True. CBool throws on Entry text that is neither a Boolean word
            ' nor a number.
            If bolIsEntryUserStamp = False AndAlso _
               CBool(objFileListStamp.RegistFileStampList.Item(wCounter).Entry) = False Then
                bolIsEntryUserStamp = False
            Else
                bolIsEntryUserStamp = True
            End If
        Next
        Return bolIsEntryUserStamp
    End Function

    ''' <summary>
    ''' ChkEntryHeaderFooterStamp returns True if any stamp's Enable equals "On" exactly, with that
    ''' case. The loop does not stop early, and an empty list returns False.
    ''' </summary>
    Public Shared Function ChkEntryHeaderFooterStamp(objHeaderFooterStamp As DataObjectV67.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
        Dim bolIsEntryHeaderFooterStamp As Boolean = False
        For wCounter As Integer = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
            If objHeaderFooterStamp.HeaderFooterStampList.Item(wCounter).Enable = "On" Then
                bolIsEntryHeaderFooterStamp = True
            End If
        Next
        Return bolIsEntryHeaderFooterStamp
    End Function

    ''' <summary>
    ''' GetPasteEnableData filters keys from the clipboard to those this device can send. Ifax,
    ''' SipFax, IPAddressFax and WebDav keys are kept only when objParameterInfo reports support;
    ''' keys in every other mode are kept. For example, clipboard keys Email, Ifax and WebDav on a
    ''' device without Ifax give a two-key result, Email then WebDav.
    ''' </summary>
    Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection,
                                              ByVal objMyDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice,
                                              ByVal objParameterInfo As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.CParameterInfo) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection

        Dim objReturnProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection
        Dim objPastedProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey
        Dim objFunc As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.DetailInfo.CSupportFunction
        For Each objClipProgramKey As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In objClipProgramKeyCollection
            ' The candidate is reset for each clipboard key, so a key that is left out cannot
            ' reuse the copy made for the key before it.
            objPastedProgramKey = Nothing
            objFunc = objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
            Select Case objClipProgramKey.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Ifax
                    ' An unsupported send mode leaves objPastedProgramKey as Nothing, and the key
                    ' is dropped. Later keys move up one place in the result.
                    If objParameterInfo.IsSupportIfax(objMyDeviceInfo) = True Then
                        objPastedProgramKey = objClipProgramKey.Copy
                    End If
                Case CEnumDefine.SendModeType.SipFax
                    If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) = True Then
                        objPastedProgramKey = objClipProgramKey.Copy
                    End If
                Case CEnumDefine.SendModeType.IPAddressFax
                    If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) = True Then
                        objPastedProgramKey = objClipProgramKey.Copy
                    End If
                Case CEnumDefine.SendModeType.WebDav
                    If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) = True Then
                        objPastedProgramKey = objClipProgramKey.Copy
                    End If
                Case Else
                    objPastedProgramKey = objClipProgramKey.Copy
            End Select

            If Not objPastedProgramKey Is Nothing Then
                ' A further copy of the copy is added. The returned keys share nothing with the
                ' clipboard collection, so editing the pasted keys never changes the clipboard.
                objReturnProgramKeyCollection.Add(objPastedProgramKey.Copy)
            End If
        Next objClipProgramKey
        Return objReturnProgramKeyCollection
    End Function
    ''' <summary>
    ''' GetSignatureSettingItemList always offers Off and Sha256. Sha1 is placed between them only
    ''' when the device's FIPS mode is not enabled.
    ''' </summary>
    Public Shared Function GetSignatureSettingItemList(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As ArrayList
        Dim objSignatureSettingItemList As New ArrayList
        With objSignatureSettingItemList
            .Add(New CComboBoxListItem("Off", CResource.GetResource("Function_NoSetting", "", "")))
            ' With FIPS mode on, a key that already holds "Sha1" will not find its value in this
            ' list.
            If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsFipsModeEnable Then
                .Add(New CComboBoxListItem("Sha1", CResource.GetResource("SignatureSetting_ENC_SHA1", "", "")))
            End If
            .Add(New CComboBoxListItem("Sha256", CResource.GetResource("SignatureSetting_ENC_SHA256", "", "")))
        End With
        Return objSignatureSettingItemList
    End Function

End Class
End Namespace
