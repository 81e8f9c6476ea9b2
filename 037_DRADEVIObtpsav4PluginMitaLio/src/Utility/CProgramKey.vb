' Shared helper routines for program-key data held as DataProgramKey objects in a
' CProgramKeyCollection. They validate keys, count and flag them, reset keys when an Abbr or
' GroupAbbr number they point at goes away, fill default values, filter clipboard keys against
' what the device supports, and build the combo-box items and list-view columns the edit screens
' show. Validation runs through Define.Validater, whose shared ErrorItem_ABBR and ErrorStatus
' fields are set before Execute and again by each later failing check, so after a False result
' they describe the last check that failed. Combo lists are ArrayLists of CComboBoxListItem pairs:
' the first argument is the code stored in the key, and the label comes from
' Library.CResource.GetResource, so changing a code changes what is saved while changing a
' resource key only changes the label. The data class is reached through the alias DataProgramKey,
' since inside this class the plain name CProgramKey means this utility class.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DataProgramKey = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey
Imports BizCommon = DRADEVIO.bt.psa.v2.Library
Imports ABBR = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Constant.Fixed.ABBR
Imports ERR_STATUS = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Constant.Fixed.ERR_STATUS

Namespace Utility
''' <summary>
''' Stateless container of Shared members; it holds no fields besides the column constants, so every
''' routine works only on the objects passed in and on the shared Define.Validater state.
''' </summary>
Public Class CProgramKey
    ''' <summary>
    ''' Sub-item indexes of the program-key list view, from 0 to 4. CreateListColumns adds its
    ''' columns in exactly this order, so each constant must stay equal to the position of its
    ''' column; renumbering one without reordering the columns would put text under the wrong
    ''' header.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SEND_MODE As Integer = 3
    Public Const SUBITEM_ADDRESS As Integer = 4

    ''' <summary>
    ''' ユーザ設定データ存在チェック（入力チェック）
    ''' </summary>
    Public Shared Function Validator(ByVal objProgramKey As DataProgramKey, _
                                     ByRef strErrorResource As String, _
                                     ByVal strUseBoxID As String, _
                                     ByVal blnDoSendTypeNoneCheck As Boolean, _
                                     ByVal devDate As String) As Boolean

        ' The ByRef error text is cleared first, so a value left over from an earlier call cannot
        ' make this call fail. Every later check tests it for emptiness, and the final result is
        ' simply whether it is still empty.
        strErrorResource = ""

        '存在チェック
        If strErrorResource = "" Then

            ' The shared validator is primed for a required-item check on the Abbr number before
            ' Execute runs. Because these are shared fields, code that reads ErrorItem_ABBR or
            ' ErrorStatus later sees whatever the last check in this method left behind.
            Define.Validater.ErrorItem_ABBR = ABBR.AbbrNo
            Define.Validater.ErrorStatus = ERR_STATUS.Necessary

            ' When Execute fails, only the first entry of ErrorLists is turned into a resource key
            ' by CValidateError.ToResource, so a key with several problems reports just one. A
            ' non-empty result then ends validation at once, and none of the send-mode or S/MIME
            ' checks run.
            If Not Define.Validater.Execute(objProgramKey) Then
                Dim objErrorListItem As Define.ErrorListItem = Define.Validater.ErrorLists(0)
                strErrorResource = CValidateError.ToResource(objErrorListItem.ErrorStatus, _
                                                                    objErrorListItem.ErrorFormatPatternValue)
            End If

            If strErrorResource <> "" Then
                Return False
            End If
        End If

        '送信先が「なし」を除くかどうか
        If blnDoSendTypeNoneCheck Then
            '送信方法カラーの場合、スキャン設定を強制で１つ入れる必要があります
            If objProgramKey.WhatIsMyTargetModel = TargetModelType.color AndAlso _
               Not objProgramKey.IsEnableScanSetting Then
                ' This branch runs only when the caller asks for the stricter send checks. A
                ' colour target model that has no scan setting enabled is rejected at once with
                ' "Error_ModelTypeColor", before the send-mode Select and the S/MIME check.
                ' ImportDataValidator passes False, so imported data never hits this rule.
                Define.Validater.ErrorItem_ABBR = ABBR.SendConfiguration_AddressInfo_SendMode
                Define.Validater.ErrorStatus = ERR_STATUS.FormatPattern
                strErrorResource = "Error_ModelTypeColor"
                Return False
            End If
        End If
        '送信先「なし」は選択できないようにする
        Select Case objProgramKey.WhatIsMySendMode
            ' For the Box mode the check is delegated only when a box ID string was supplied. That
            ' string is converted with CBool, so it must hold text Visual Basic can convert to
            ' Boolean, such as "True", "False" or a number. If the call leaves text in
            ' strErrorResource, the S/MIME block is skipped and the method returns False.
            Case SendModeType.box
                '電話帳一括変更ダイアログからの編集の場合は登録済電話帳の中に存在する場合に変更対象となる
                If Not strUseBoxID = "" Then
                    'CTL通信処理に入った場合にDatanameのみで送信先種別を判断しているため（「7.使わない場合」にした場合にSendmode「Box」が残ってしまう問題への対策）
                    'sendbox承認確認アイコンの存在チェックで選択してあった場合行わないよう修正
                    '2011.02.01
                    CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                End If
            ' A "None" send mode is an error only under the stricter check, and only when neither
            ' communication nor scan settings are enabled. A None key that still has either
            ' setting enabled passes.
            Case SendModeType.none
                If blnDoSendTypeNoneCheck Then
                    ' VB's And on Booleans evaluates both properties, so both
                    ' IsEnableCommunicationSetting and IsEnableScanSetting are always read. The
                    ' condition is true only when both are False.
                    If Not objProgramKey.IsEnableCommunicationSetting And Not objProgramKey.IsEnableScanSetting Then
                        'フォーマットチェックエラーに移行
                        Define.Validater.ErrorItem_ABBR = ABBR.SendConfiguration_AddressInfo_SendMode
                        Define.Validater.ErrorStatus = ERR_STATUS.FormatPattern
                        strErrorResource = "Error_NoneSendMode" ' 送信先「なし」は選択できません。
                    End If
                End If
        End Select
        '2012.02.10 追↓
        'Ｓ／ＭＩＭＥチェック
        If strErrorResource = "" Then
            ' The certificate check runs only if no earlier check set an error and the key sends
            ' by email. Keys in any other send mode skip it even if they carry S/MIME data.
            If objProgramKey.WhatIsMySendMode = SendModeType.email Then
                Dim objAddressInfo As CAddressInfo = objProgramKey.SendConfiguration.AddressInfo

                ' The marker is compared as exact, case-sensitive text; any value other than
                ' "Exist", including an empty string, means no certificate is examined.
                If objAddressInfo.SmimeData = "Exist" Then
                    ' The certificate is built from SmimeSetting.CertData before the Try. The Try
                    ' has no Catch, so a failure to build the certificate, or to convert either
                    ' date below, leaves Validator as an exception instead of an error resource.
                    Dim X509 As New System.Security.Cryptography.X509Certificates.X509Certificate(objAddressInfo.SmimeSetting.CertData)
                    ' GetExpirationDateString returns the expiry as local-time text, and CDate
                    ' parses it and devDate with the current culture. The key fails only when the
                    ' expiry is strictly earlier than the device date; an expiry equal to the
                    ' device date still passes.
                    Try
                        '有効期限より機器状態日付が後にあるならアウト
                        If CDate(X509.GetExpirationDateString) < CDate(devDate) Then
                            'フォーマットチェックエラーに移行
                            Define.Validater.ErrorItem_ABBR = ABBR.SendConfiguration_AddressInfo_SendMode
                            Define.Validater.ErrorStatus = ERR_STATUS.FormatPattern
                            strErrorResource = "Error_SMime_File"
                        End If
                    Finally
                        X509 = Nothing
                    End Try
                End If
            End If
        End If

        ' The outcome depends only on whether any check left text in strErrorResource. A caller
        ' that gets False can read that text as the resource key of the message to show.
        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' インポート後のエラーチェック
    ''' エラーの場合はエラーフラグを立てる
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String)
        ' One error-text variable serves the whole loop. That is harmless because Validator clears
        ' it at the start of every call, and the text itself is thrown away; only the Boolean
        ' result matters here.
        Dim res As String = ""
        Dim objProgramKey As DataProgramKey
        ' Each key in the collection is checked once, in collection order, and keys are changed in
        ' place; the collection itself is neither added to nor removed from.
        For Each objProgramKey In objProgramKeyCollection
            With objProgramKey
                '空白データはチェックしない
                If .IsEntry Then
                    ' False is passed for blnDoSendTypeNoneCheck, so imported keys skip the
                    ' colour-model rule and the None-mode rule. They still get the required-item
                    ' check, the Box check when sUseBoxID is non-empty, and the S/MIME expiry
                    ' check against devDate.
                    If Not Validator(objProgramKey, res, sUseBoxID, False, devDate) Then
                        ' Only failures change the flag. A passing key keeps whatever EditFlag it
                        ' had, so a key already marked OnError is not cleared by a clean result
                        ' here.
                        .EditFlag = EEditFlag.OnError
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' エントリー数と空き件数をカウントする
    ''' </summary>
    Public Shared Sub DataCount(ByVal objProgramKeyCollection As CProgramKeyCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        Dim objProgramKey As DataProgramKey
        ' All three ByRef counters are reset before counting, so the caller's incoming values
        ' never add into the result.
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        ' Only EditFlag decides the count; the key's contents are not looked at, so a Registered
        ' key with an empty name still counts as an entry.
        For Each objProgramKey In objProgramKeyCollection
            With objProgramKey
                '空白データはカウントしない
                Select Case .EditFlag
                    ' Only Modified, Appended and Registered count as entries. OnError, Deleted, NotRegistered,
                    ' OnErrorDuplicate and any other flag fall into the empty count.
                    Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                        intEntryCount += 1
                End Select

            End With
        Next

        ' The empty count is derived, not counted: with 10 keys of which 3 are Registered and 2
        ' Appended, intEntryCount is 5 and intEmptyCount is 10 - 5 = 5, whatever flags the other
        ' five carry.
        intEmptyCount = objProgramKeyCollection.Count() - intEntryCount

    End Sub


    ''' <summary>
    ''' 送信方法一覧を生成する
    ''' </summary>
    Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, _
                                         ByVal objParameterInfo As GUI.CParameterInfo, _
                                         ByVal strSendGroup As String, _
                                         ByVal objDeviceInfo As DataObjectV401.CDevice)

        '送信方法を追加する
        '※上記、本体機能のMax搭載可能数をオーバーした場合は表示出来ないので注意する
        AddSendModeList(strSendModeList, "Email")
        ' Each AddSendModeList call appends to the ByRef array, so items already in the array
        ' passed in stay in front of this list. To get only this list, the caller must pass
        ' Nothing or an empty array.
        AddSendModeList(strSendModeList, "Fax")
        AddSendModeList(strSendModeList, "Ftp")
        AddSendModeList(strSendModeList, "WebDav")
        AddSendModeList(strSendModeList, "Smb")
        AddSendModeList(strSendModeList, "IPAddressFax")
        AddSendModeList(strSendModeList, "SipFax")
        AddSendModeList(strSendModeList, "Ifax")
        ' "Box" is offered only when the parameter info reports Box support for this device.
        ' Starting from Nothing, the array ends with 12 items without Box and 13 with it, and the
        ' index of every later item shifts by one between the two cases.
        If objParameterInfo.IsSupportBox(objDeviceInfo) Then
            AddSendModeList(strSendModeList, "Box")
        End If
        AddSendModeList(strSendModeList, "Abbr")
        AddSendModeList(strSendModeList, "GroupAbbr")
        AddSendModeList(strSendModeList, "None")
        ' The empty string is always the last item, after "None", so the list ends with a blank
        ' choice in addition to the explicit None mode.
        AddSendModeList(strSendModeList, "")

    End Sub


    ''' <summary>
    ''' 送信方法一覧へ追加する
    ''' </summary>
    Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)

        ' A Nothing array is created with a single slot holding the new mode. ReDim with an upper
        ' bound of 0 gives length 1.
        If strSendModeList Is Nothing Then
            ReDim strSendModeList(0)
            strSendModeList(0) = strSendMode
        Else
            ' The new item goes one past the current upper bound. For an array of 3 items, UBound
            ' is 2, so index 3 is used and the array grows to 4. A zero-length array has UBound -1
            ' and receives index 0. ReDim Preserve reallocates and copies on every call, so
            ' building the list costs one copy per item.
            Dim index As Integer = UBound(strSendModeList) + 1
            ReDim Preserve strSendModeList(index)
            strSendModeList(index) = strSendMode
        End If

    End Sub


    ''' <summary>
    ''' Delegates entirely to the collection's own IsEdited; no per-key check is done here.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsEdited
    End Function

    ''' <summary>
    ''' Delegates entirely to the collection's own IsError; this class adds no counting or flag
    ''' logic of its own.
    ''' </summary>
    Public Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
        Return objProgramKeyCollection.IsError
    End Function

    Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                     ByVal strAbbrNo As String)
        ' IsNumeric guards only the CInt conversion of the number passed in; a non-numeric
        ' argument makes the whole call do nothing. Each key's stored AbbrNo is still converted
        ' with CInt inside the loop.
        If IsNumeric(strAbbrNo) Then
            For Each objProgramKey As DataProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .WhatIsMySendMode = SendModeType.abbr Then
                        ' Both sides are converted to Integer before comparing, so stored "007"
                        ' matches a requested "7" while a text comparison would not. Every
                        ' matching key is reset, not just the first, so duplicates pointing at the
                        ' same number are all cleared.
                        If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                            ' The flag is read before SetDefault(False) runs, so the choice
                            ' between NotRegistered and Deleted depends on the key's state before
                            ' the reset, whatever the reset does to EditFlag.
                            Dim Flag As EEditFlag = .EditFlag
                            .SetDefault(False)
                            ' An Appended entry becomes NotRegistered; every other flag, including
                            ' Registered, OnError and OnErrorDuplicate, becomes Deleted. Only abbr-mode keys that
                            ' point straight at this number are reset. Group-abbr keys whose group
                            ' contains the number are left alone.
                            Select Case Flag
                                Case EEditFlag.Appended
                                    .EditFlag = EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = EEditFlag.Deleted
                            End Select
                        End If
                    End If
                End With
            Next
        End If
    End Sub

    Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                               ByVal strAbbrNo As String, _
                                               ByVal objGroupAbbrCollection As CGroupAbbrCollection) As Boolean

        Dim bolResult As Boolean = False

        ' Any exception inside the search is caught and discarded. Since bolResult is set to True
        ' only just before leaving the loop, an exception always yields False, and the caller
        ' cannot tell a failed search from "not linked".
        Try
            If IsNumeric(strAbbrNo) Then
                For Each objProgramKey As DataProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' An Abbr-mode key whose number differs skips straight to the next key. A
                        ' match sets the result and leaves the loop, so the first direct link
                        ' found ends the search.
                        If .WhatIsMySendMode = SendModeType.abbr Then
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) <> CInt(strAbbrNo) Then
                                Continue For
                            End If
                            bolResult = True
                            Exit For
                        ' A GroupAbbr-mode key links to the number indirectly: its group is looked
                        ' up in objGroupAbbrCollection, and the number counts as used if it
                        ' appears in that group's member list.
                        ElseIf .WhatIsMySendMode = SendModeType.GroupAbbr Then
                            '転送先はグループ短縮かどうかを判断する
                            Dim objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr = Nothing
                            ' The key's GroupAbbrNo is converted with CInt before the lookup. A
                            ' group number with no matching group yields Nothing, and that key is
                            ' then skipped without error.
                            objGroupAbbr = CGroupAbbr.GetGroupAbbrFromNo(objGroupAbbrCollection, CInt(.SendConfiguration.AddressInfo.GroupAbbrNo))
                            If Not objGroupAbbr Is Nothing Then
                                'グループ短縮の場合、場所は短縮リスト内にあるかどうかを判断する
                                For i As Integer = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                    If CInt(objGroupAbbr.AbbrNoList.Item(i)) = CInt(strAbbrNo) Then
                                        bolResult = True
                                        ' Exit Try leaves the inner loop, the For Each and the Try
                                        ' block in one step, going straight to the Return with
                                        ' bolResult True.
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

        ' The result is True if any Abbr key points at the number directly or any GroupAbbr key's
        ' group contains it. It is False for a non-numeric argument, an empty collection, no
        ' match, or a caught exception.
        Return bolResult

    End Function

    ''' <summary>
    ''' ユーザー設定の関連短縮設定項目リセット処理
    ''' </summary>
    Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                          ByVal strGroupAbbrNo As String)
        ' A non-numeric group number makes the call a no-op. Only keys in GroupAbbr mode are
        ' examined, so Abbr-mode keys pointing at members of the group stay as they are.
        If IsNumeric(strGroupAbbrNo) Then
            For Each objProgramKey As DataProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .WhatIsMySendMode = SendModeType.GroupAbbr Then
                        ' The comparison is numeric, so "05" and "5" name the same group. Every
                        ' key pointing at the group is reset, not only the first one found.
                        If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                            ' The flag is captured before SetDefault(False), so an Appended entry
                            ' becomes NotRegistered and every other flag becomes Deleted.
                            Dim Flag As EEditFlag = .EditFlag
                            .SetDefault(False)
                            Select Case Flag
                                Case EEditFlag.Appended
                                    .EditFlag = EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = EEditFlag.Deleted
                            End Select
                        End If
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unlike IsFoundLinkAbbrData, this check takes no group collection. A key counts as linked
    ''' only when it is in GroupAbbr mode and names this group number itself.
    ''' </summary>
    Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                                    ByVal strGroupAbbrNo As String) As Boolean

        Dim bolResult As Boolean = False

        ' Exceptions from the CInt conversions are swallowed, so a key whose stored group number
        ' cannot be converted ends the search with the result found so far, which is always False
        ' at that point.
        Try
            If IsNumeric(strGroupAbbrNo) Then
                For Each objProgramKey As DataProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = SendModeType.GroupAbbr Then
                            ' Both numbers are compared as Integers; the first match sets True and
                            ' Exit For stops the scan, so the order of keys does not change the
                            ' result.
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                bolResult = True
                                Exit For
                            End If
                        End If
                    End With
                Next
            End If
        Catch ex As Exception

        End Try

        Return bolResult
    End Function


    ''' <summary>
    ''' 解像度コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        ' The send group chooses the item set: fax keys get four fax resolutions, scan keys get
        ' four dpi resolutions, and any other group gets an empty list.
        Select Case objProgramKey.WhatIsMySendGroup()

            ' The enum is written with its full namespace path because inside this class the plain
            ' name SendGroupType resolves to the nested enum at the end of the class, which has
            ' different members.
            Case v4.DataObjectV401.Device.Common.CEnumDefine.SendGroupType.fax
                With objList
                    .Add(New BizCommon.Combo.CComboBoxListItem("Normal", _
                                                                Library.CResource.GetResource("FaxType_Normal", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("Fine", _
                                                               Library.CResource.GetResource("FaxType_Fine", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("SuperFine", _
                                                                Library.CResource.GetResource("FaxType_SuperFine", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("UltraSuperFine", _
                                                                Library.CResource.GetResource("FaxType_UltraSuperFine", "", "")))
                End With

            ' Scan resolutions use codes such as "Dpi200x200". They are a different code set from
            ' the fax codes above, so a value saved under one group is not among the items of the
            ' other.
            Case v4.DataObjectV401.Device.Common.CEnumDefine.SendGroupType.scan
                With objList
                    .Add(New BizCommon.Combo.CComboBoxListItem("Dpi200x200", _
                                                                Library.CResource.GetResource("ScanType_Dpi_200_200", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("Dpi300x300", _
                                                                Library.CResource.GetResource("ScanType_Dpi_300_300", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("Dpi400x400", _
                                                                Library.CResource.GetResource("ScanType_Dpi_400_400", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("Dpi600x600", _
                                                                Library.CResource.GetResource("ScanType_Dpi_600_600", "", "")))
                End With


        End Select

        Return objList

    End Function
    ''' <summary>
    ''' ファイル形式コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList
        ' The group chooses the set first. Inside the fax group, the send mode and then the target
        ' model narrow it further. Groups other than fax and scan get an empty list.
        Select Case objProgramKey.WhatIsMySendGroup()
            Case v4.DataObjectV401.Device.Common.CEnumDefine.SendGroupType.fax
                With objList
                    Select Case objProgramKey.WhatIsMySendMode
                        ' SIP fax and IP-address fax offer a single format that depends on the
                        ' target model: "Pdf" for colour and "Tiff" for monochrome. Any other
                        ' target model gets no item at all.
                        Case v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.sipFax, _
                             v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            Select Case objProgramKey.WhatIsMyTargetModel
                                Case v4.DataObjectV401.Device.Common.CEnumDefine.TargetModelType.color
                                    .Add(New BizCommon.Combo.CComboBoxListItem("Pdf", _
                                                                            Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                                Case v4.DataObjectV401.Device.Common.CEnumDefine.TargetModelType.Monochrome
                                    .Add(New BizCommon.Combo.CComboBoxListItem("Tiff", _
                                                                            Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                            End Select

                        ' Internet fax is limited to "Tiff" whatever the target model.
                        Case v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.ifax
                                .Add(New BizCommon.Combo.CComboBoxListItem("Tiff", _
                                                                            Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))


                        ' Every other fax-group mode gets both "Pdf" and "Tiff", in that order.
                        Case Else
                            .Add(New BizCommon.Combo.CComboBoxListItem("Pdf", _
                                                                   Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))
                            .Add(New BizCommon.Combo.CComboBoxListItem("Tiff", _
                                                                    Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))

                    End Select

                End With

            ' Scan keys get four formats in this order: Pdf, CompactPdf, Jpeg, Tiff. The
            ' model-specific variant GetFileFormatMoselItemList adds the XPS formats.
            Case v4.DataObjectV401.Device.Common.CEnumDefine.SendGroupType.scan

                With objList
                    .Add(New BizCommon.Combo.CComboBoxListItem("Pdf", _
                                                              Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("CompactPdf", _
                                                               Library.CResource.GetResource("ScanType_CompactPdf", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("Jpeg", _
                                                               Library.CResource.GetResource("ScanType_Jpeg", "", "")))

                    .Add(New BizCommon.Combo.CComboBoxListItem("Tiff", _
                                                               Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                End With

        End Select

        Return objList

    End Function

    ''' <summary>
    ''' 原稿画質コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        ' Scan keys get eight image-quality codes and other groups get four. The first four codes
        ' and their order are the same in both lists, so indexes 0 to 3 mean the same code either
        ' way.
        With objList

            'Copy機能に於いては"Map"が選択される
            If objProgramKey.WhatIsMySendGroup() = v4.DataObjectV401.Device.Common.CEnumDefine.SendGroupType.scan Then
                .Add(New BizCommon.Combo.CComboBoxListItem("Text", _
                                                            Library.CResource.GetResource("OriginalImage_Text", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("TextPhoto", _
                                                            Library.CResource.GetResource("OriginalImage_TextPhoto", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("Photo", _
                                                            Library.CResource.GetResource("OriginalImage_Photo", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("LowContrastOriginal", _
                                                            Library.CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("TextPrintedPhoto", _
                                                            Library.CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("PrintedPhoto", _
                                                            Library.CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("Map", _
                                                            Library.CResource.GetResource("OriginalImage_Map", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("GenerationCopy", _
                                                            Library.CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
            Else

                ' Non-scan keys get only the four basic codes; a key holding "Map" or
                ' "GenerationCopy" has no matching item in this shorter list.
                .Add(New BizCommon.Combo.CComboBoxListItem("Text", _
                                                            Library.CResource.GetResource("OriginalImage_Text", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("TextPhoto", _
                                                            Library.CResource.GetResource("OriginalImage_TextPhoto", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("Photo", _
                                                            Library.CResource.GetResource("OriginalImage_Photo", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("LowContrastOriginal", _
                                                            Library.CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))

            End If
        End With

        Return objList

    End Function

    ''' <summary>
    ''' カラー選択（オート）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        ' FullColor and Grayscale are always offered. "Black" is added as the third item only for
        ' scan-group keys.
        With objList
            .Add(New BizCommon.Combo.CComboBoxListItem("FullColor", _
                                                        Library.CResource.GetResource("Color_FullColor", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Grayscale", _
                                                        Library.CResource.GetResource("Color_Grayscale", "", "")))
            If objProgramKey.WhatIsMySendGroup() = v4.DataObjectV401.Device.Common.CEnumDefine.SendGroupType.scan Then
                .Add(New BizCommon.Combo.CComboBoxListItem("Black", _
                                                            Library.CResource.GetResource("Color_Black", "", "")))
            End If
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 濃度コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDensityItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Nine density codes run from "9" down to "-9". The steps are not even: 9, 6, 4, 2, 0,
            ' -2, -4, -6, -9, so a level cannot be computed from its list index.
            .Add(New BizCommon.Combo.CComboBoxListItem("9", _
                                                        Library.CResource.GetResource("Density_D4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("6", _
                                                        Library.CResource.GetResource("Density_D3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("4", _
                                                        Library.CResource.GetResource("Density_D2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("2", _
                                                        Library.CResource.GetResource("Density_D1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("0", _
                                                        Library.CResource.GetResource("Density_N", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-2", _
                                                        Library.CResource.GetResource("Density_L1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-4", _
                                                        Library.CResource.GetResource("Density_L2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-6", _
                                                        Library.CResource.GetResource("Density_L3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-9", _
                                                        Library.CResource.GetResource("Density_L4", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 地肌除去コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetBackDensityItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Background-removal codes run from "-2" up to "6" in steps of 1, nine items in all,
            ' with "0" at index 2 rather than in the middle.
            .Add(New BizCommon.Combo.CComboBoxListItem("-2", _
                                                        Library.CResource.GetResource("BackDensity_D2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-1", _
                                                        Library.CResource.GetResource("BackDensity_D1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("0", _
                                                        Library.CResource.GetResource("BackDensity_N", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("1", _
                                                        Library.CResource.GetResource("BackDensity_L1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("2", _
                                                        Library.CResource.GetResource("BackDensity_L2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("3", _
                                                        Library.CResource.GetResource("BackDensity_L3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("4", _
                                                        Library.CResource.GetResource("BackDensity_L4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("5", _
                                                        Library.CResource.GetResource("BackDensity_L5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("6", _
                                                        Library.CResource.GetResource("BackDensity_L6", "", "")))
        End With

        Return objList

    End Function


    ''' <summary>
    ''' 地肌除去コンボボックスの項目を取得(カラー)
    ''' </summary>
    Public Shared Function GetColorGroundRemovalItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The colour variant spans "-4" to "4", nine items centred on "0". It reuses the
            ' BackDensity resource keys, so the labels for "-2" to "4" are shared with
            ' GetBackDensityItemList and editing those resources changes both lists.
            .Add(New BizCommon.Combo.CComboBoxListItem("-4", _
                                                        Library.CResource.GetResource("BackDensity_D4", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("-3", _
                                                        Library.CResource.GetResource("BackDensity_D3", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("-2", _
                                                        Library.CResource.GetResource("BackDensity_D2", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("-1", _
                                                        Library.CResource.GetResource("BackDensity_D1", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("0", _
                                                        Library.CResource.GetResource("BackDensity_N", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("1", _
                                                        Library.CResource.GetResource("BackDensity_L1", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("2", _
                                                        Library.CResource.GetResource("BackDensity_L2", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("3", _
                                                        Library.CResource.GetResource("BackDensity_L3", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("4", _
                                                        Library.CResource.GetResource("BackDensity_L4", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 明度コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetBrightnessItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Brightness uses nineteen codes from "-9" to "9" in steps of 1. The resource key
            ' suffix follows the value, so "-9" reads Brightness_M9 and "9" reads Brightness_P9.
            .Add(New BizCommon.Combo.CComboBoxListItem("-9", _
                                                        Library.CResource.GetResource("Brightness_M9", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-8", _
                                                        Library.CResource.GetResource("Brightness_M8", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-7", _
                                                        Library.CResource.GetResource("Brightness_M7", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-6", _
                                                        Library.CResource.GetResource("Brightness_M6", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-5", _
                                                        Library.CResource.GetResource("Brightness_M5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-4", _
                                                        Library.CResource.GetResource("Brightness_M4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-3", _
                                                        Library.CResource.GetResource("Brightness_M3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-2", _
                                                        Library.CResource.GetResource("Brightness_M2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-1", _
                                                        Library.CResource.GetResource("Brightness_M1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("0", _
                                                        Library.CResource.GetResource("Brightness_0", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("1", _
                                                        Library.CResource.GetResource("Brightness_P1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("2", _
                                                        Library.CResource.GetResource("Brightness_P2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("3", _
                                                        Library.CResource.GetResource("Brightness_P3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("4", _
                                                        Library.CResource.GetResource("Brightness_P4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("5", _
                                                        Library.CResource.GetResource("Brightness_P5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("6", _
                                                        Library.CResource.GetResource("Brightness_P6", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("7", _
                                                        Library.CResource.GetResource("Brightness_P7", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("8", _
                                                        Library.CResource.GetResource("Brightness_P8", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("9", _
                                                        Library.CResource.GetResource("Brightness_P9", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 鮮鋭度コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetSharpnessItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Sharpness codes move in steps of 3 while the resource suffix moves in steps of 1:
            ' "-9" uses Sharpness_M3, "3" uses Sharpness_P1. The resource level is the code
            ' divided by 3.
            .Add(New BizCommon.Combo.CComboBoxListItem("-9", _
                                                        Library.CResource.GetResource("Sharpness_M3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-6", _
                                                        Library.CResource.GetResource("Sharpness_M2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("-3", _
                                                        Library.CResource.GetResource("Sharpness_M1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("0", _
                                                        Library.CResource.GetResource("Sharpness_0", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("3", _
                                                        Library.CResource.GetResource("Sharpness_P1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("6", _
                                                        Library.CResource.GetResource("Sharpness_P2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("9", _
                                                        Library.CResource.GetResource("Sharpness_P3", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 暗号化レベルコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetEncipherLevelItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Only "Level1" and "Level3" are offered; a stored "Level2" would not match any item.
            .Add(New BizCommon.Combo.CComboBoxListItem("Level1", _
                                                        Library.CResource.GetResource("EncipherLevel_Level1", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("Level3", _
                                                        Library.CResource.GetResource("EncipherLevel_Level3", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 変換許可レベルコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPermitChangeLevelItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Four codes are offered and "Type4" is not among them, so a stored "Type4" would not
            ' match any item.
            .Add(New BizCommon.Combo.CComboBoxListItem("Type1", _
                                                        Library.CResource.GetResource("PermitChangeLevel_Type1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Type2", _
                                                        Library.CResource.GetResource("PermitChangeLevel_Type2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Type3", _
                                                        Library.CResource.GetResource("PermitChangeLevel_Type3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Type5", _
                                                        Library.CResource.GetResource("PermitChangeLevel_Type5", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 出力する日付データ種別コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampComDateTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The items are added in the order Date1, Date4, Date2, Date5, Date3, so list position
            ' does not follow the number in the code. Code that selects an item must match on the
            ' value, not on the index.
            .Add(New BizCommon.Combo.CComboBoxListItem("Date1", _
                                                        Library.CResource.GetResource("DateStampComDateType1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Date4", _
                                                        Library.CResource.GetResource("DateStampComDateType4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Date2", _
                                                        Library.CResource.GetResource("DateStampComDateType2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Date5", _
                                                        Library.CResource.GetResource("DateStampComDateType5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Date3", _
                                                        Library.CResource.GetResource("DateStampComDateType3", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' 時刻表示コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' "Off" comes first as the no-time choice, followed by the two time formats.
            .Add(New BizCommon.Combo.CComboBoxListItem("Off", _
                                                        Library.CResource.GetResource("DateStampComTimeTypeOff", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Time1", _
                                                        Library.CResource.GetResource("DateStampComTimeType1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Time2", _
                                                        Library.CResource.GetResource("DateStampComTimeType2", "", "")))
        End With

        Return objList


    End Function

    ''' <summary>
    ''' 日付機能選択（1ページだけ印字）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The values come from CStr on Boolean, which Visual Basic turns into "False" and
            ' "True" regardless of culture, so they match the Boolean text stored for this
            ' setting.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("DateStampOnly1stPage_False", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(True), _
                                                        Library.CResource.GetResource("DateStampOnly1stPage_True", "", "")))
        End With

        Return objList


    End Function


    ''' <summary>
    ''' 色選択コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampComColorTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Seven colours in a fixed order starting with Black. The same seven codes appear in
            ' the page-stamp and stamp colour lists, each with its own resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("Black", _
                                                        Library.CResource.GetResource("DateStampComColorBlack", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Red", _
                                                        Library.CResource.GetResource("DateStampComColorRed", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Blue", _
                                                        Library.CResource.GetResource("DateStampComColorBlue", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Green", _
                                                        Library.CResource.GetResource("DateStampComColorGreen", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Yellow", _
                                                        Library.CResource.GetResource("DateStampComColorYellow", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Cyan", _
                                                        Library.CResource.GetResource("DateStampComColorCyan", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Magenta", _
                                                        Library.CResource.GetResource("DateStampComColorMagenta", "", "")))

        End With

        Return objList


    End Function


    ''' <summary>
    ''' 印字サイズコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList


            ' Character sizes are codes from "Point8" to "Point14" in steps of two points, four
            ' items.
            .Add(New BizCommon.Combo.CComboBoxListItem("Point8", _
                                                        Library.CResource.GetResource("DateStampComCharacterSizePoint8", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Point10", _
                                                        Library.CResource.GetResource("DateStampComCharacterSizePoint10", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Point12", _
                                                        Library.CResource.GetResource("DateStampComCharacterSizePoint12", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Point14", _
                                                        Library.CResource.GetResource("DateStampComCharacterSizePoint14", "", "")))
        End With

        Return objList


    End Function

    ''' <summary>
    ''' 文字種類コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Equals is ordinal and case-sensitive, so only "Japan" exactly picks the Japanese
            ' labels; any other text, including "japan", gets the abroad labels. A Nothing
            ' MarketArea raises NullReferenceException here.
            If MarketArea.Equals("Japan") Then
                ' The values "Serif" and "SunSerif" are the same in both branches; only the labels
                ' change by market. The date-stamp list reads the PageStamp resource keys, so
                ' editing those keys changes this list and GetPageStampCharacterTypeItemList
                ' alike.
                .Add(New BizCommon.Combo.CComboBoxListItem("Serif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("SunSerif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))

            Else
                .Add(New BizCommon.Combo.CComboBoxListItem("Serif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("SunSerif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))

            End If

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 印字位置コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampPositionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The nine positions run row by row, top to bottom, left to right inside each row, so
            ' index 4 is CenterCenter.
            .Add(New BizCommon.Combo.CComboBoxListItem("LeftTop", _
                                                        Library.CResource.GetResource("DateStampComPositionLeftTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterTop", _
                                                        Library.CResource.GetResource("DateStampComPositionCenterTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightTop", _
                                                        Library.CResource.GetResource("DateStampComPositionRightTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LeftCenter", _
                                                        Library.CResource.GetResource("DateStampComPositionLeftCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterCenter", _
                                                        Library.CResource.GetResource("DateStampComPositionCenterCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightCenter", _
                                                        Library.CResource.GetResource("DateStampComPositionRightCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LeftBottom", _
                                                        Library.CResource.GetResource("DateStampComPositionLeftBottom", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterBottom", _
                                                        Library.CResource.GetResource("DateStampComPositionCenterBottom", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightBottom", _
                                                        Library.CResource.GetResource("DateStampComPositionRightBottom", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' 印字方向(水平）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList
            ' The "no direction" choice stores the Boolean text "False", not a word like "None",
            ' while the two real directions store "Left" and "Right". Code that reads the value
            ' back must expect both kinds of text.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("DateStampComHorizontalDirectionNone", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Left", _
                                                        Library.CResource.GetResource("DateStampComHorizontalDirectionLeft", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Right", _
                                                        Library.CResource.GetResource("DateStampComHorizontalDirectionRight", "", "")))

        End With

        Return objList


    End Function

    ''' <summary>
    ''' 印字方向(垂直）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' As with the horizontal list, the no-direction item stores "False", and "Top" and
            ' "Bottom" store direction words.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("DateStampComVerticalDirectionNone", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Top", _
                                                        Library.CResource.GetResource("DateStampComVerticalDirectionTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Bottom", _
                                                        Library.CResource.GetResource("DateStampComHorizontalDirectionBottom", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' ページ印字開始タイミングコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampStartPrintItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Start timing is stored as Boolean text: "False" for the page item and "True" for the
            ' chapter item, by their resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("PageStampStartPage", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(True), _
                                                        Library.CResource.GetResource("PageStampStartChapter", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 種類コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Like the date types, the page types are listed as Page1, Page4, Page2, Page5, Page3,
            ' so list position is not the number in the code.
            .Add(New BizCommon.Combo.CComboBoxListItem("Page1", _
                                                        Library.CResource.GetResource("PageStampComDatePage1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Page4", _
                                                        Library.CResource.GetResource("PageStampComDatePage4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Page2", _
                                                        Library.CResource.GetResource("PageStampComDatePage2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Page5", _
                                                        Library.CResource.GetResource("PageStampComDatePage5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Page3", _
                                                        Library.CResource.GetResource("PageStampComDatePage3", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' カバーコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampCoverItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The three cover codes are On, FrontOff and None. Here "None" is a real stored code,
            ' unlike the "False" value used by the direction lists.
            .Add(New BizCommon.Combo.CComboBoxListItem("On", _
                                                        Library.CResource.GetResource("PageStampComStampCoverOn", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("FrontOff", _
                                                        Library.CResource.GetResource("PageStampComStampCoverFrontOff", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("None", _
                                                        Library.CResource.GetResource("PageStampComStampCoverNone", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 差し込み印字(1枚目)コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampCopyInsertItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Insert handling offers On, Off and Skip, in that order.
            .Add(New BizCommon.Combo.CComboBoxListItem("On", _
                                                        Library.CResource.GetResource("PageStampComStampCopyInsertOn", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Off", _
                                                        Library.CResource.GetResource("PageStampComStampCopyInsertOff", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Skip", _
                                                        Library.CResource.GetResource("PageStampComStampCopyInsertSkip", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' 色選択コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampComColorTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The same seven colour codes as the date-stamp list, labelled from the PageStamp
            ' resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("Black", _
                                                        Library.CResource.GetResource("PageStampComColorBlack", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Red", _
                                                        Library.CResource.GetResource("PageStampComColorRed", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Blue", _
                                                        Library.CResource.GetResource("PageStampComColorBlue", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Green", _
                                                        Library.CResource.GetResource("PageStampComColorGreen", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Yellow", _
                                                        Library.CResource.GetResource("PageStampComColorYellow", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Cyan", _
                                                        Library.CResource.GetResource("PageStampComColorCyan", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Magenta", _
                                                        Library.CResource.GetResource("PageStampComColorMagenta", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 印字サイズコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList


            ' Same four point-size codes as the date stamp, labelled from PageStamp resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("Point8", _
                                                        Library.CResource.GetResource("PageStampComCharacterSizePoint8", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Point10", _
                                                        Library.CResource.GetResource("PageStampComCharacterSizePoint10", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Point12", _
                                                        Library.CResource.GetResource("PageStampComCharacterSizePoint12", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Point14", _
                                                        Library.CResource.GetResource("PageStampComCharacterSizePoint14", "", "")))

        End With

        Return objList


    End Function


    ''' <summary>
    ''' 文字種類コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampCharacterTypeItemList(ByVal MarketArea As String) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The market test is the same exact, case-sensitive "Japan" comparison as in
            ' GetDateStampCharacterTypeItemList, and it reads the same four resource keys, so both
            ' lists always show the same labels.
            If MarketArea.Equals("Japan") Then
                .Add(New BizCommon.Combo.CComboBoxListItem("Serif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSerif_Japan", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("SunSerif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Japan", "", "")))

            Else
                .Add(New BizCommon.Combo.CComboBoxListItem("Serif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSerif_Abroad", "", "")))

                .Add(New BizCommon.Combo.CComboBoxListItem("SunSerif", _
                                                        Library.CResource.GetResource("PageStampComCharacterTypeSunserif_Abroad", "", "")))
            End If

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 印字位置コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampPositionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Same nine-position, row-by-row order as the date-stamp list, labelled from PageStamp
            ' resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("LeftTop", _
                                                        Library.CResource.GetResource("PageStampComPositionLeftTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterTop", _
                                                        Library.CResource.GetResource("PageStampComPositionCenterTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightTop", _
                                                        Library.CResource.GetResource("PageStampComPositionRightTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LeftCenter", _
                                                        Library.CResource.GetResource("PageStampComPositionLeftCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterCenter", _
                                                        Library.CResource.GetResource("PageStampComPositionCenterCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightCenter", _
                                                        Library.CResource.GetResource("PageStampComPositionRightCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LeftBottom", _
                                                        Library.CResource.GetResource("PageStampComPositionLeftBottom", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterBottom", _
                                                        Library.CResource.GetResource("PageStampComPositionCenterBottom", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightBottom", _
                                                        Library.CResource.GetResource("PageStampComPositionRightBottom", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' 印字方向(水平）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The no-direction item again stores "False"; "Left" and "Right" are the other two
            ' values.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("PageStampComHorizontalDirectionNone", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Left", _
                                                        Library.CResource.GetResource("PageStampComHorizontalDirectionLeft", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Right", _
                                                        Library.CResource.GetResource("PageStampComHorizontalDirectionRight", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' 印字方向(垂直）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The no-direction item stores "False", followed by "Top" and "Bottom".
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("PageStampComVerticalDirectionNone", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Top", _
                                                        Library.CResource.GetResource("PageStampComVerticalDirectionTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Bottom", _
                                                        Library.CResource.GetResource("PageStampComHorizontalDirectionBottom", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' スタンプ種類コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Eight fixed stamp codes, "Stamp1" to "Stamp8", in numeric order, so index n holds
            ' "Stamp" followed by n + 1.
            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp1", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp1", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp2", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp3", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp4", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp5", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp6", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp6", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp7", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp7", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Stamp8", _
                                                        Library.CResource.GetResource("StampComStampTypeStamp8", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 色選択コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampComColorTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The same seven colour codes as the other stamp colour lists, labelled from the
            ' StampCom resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("Black", _
                                                        Library.CResource.GetResource("StampComColorBlack", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Red", _
                                                        Library.CResource.GetResource("StampComColorRed", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Blue", _
                                                        Library.CResource.GetResource("StampComColorBlue", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Green", _
                                                        Library.CResource.GetResource("StampComColorGreen", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Yellow", _
                                                        Library.CResource.GetResource("StampComColorYellow", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Cyan", _
                                                        Library.CResource.GetResource("StampComColorCyan", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Magenta", _
                                                        Library.CResource.GetResource("StampComColorMagenta", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 1ページ目のみ印字コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampOnly1stPageItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Values are CStr(False) and CStr(True), which are always "False" and "True", matching
            ' the Boolean text stored for the setting.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("StampOnly1stPage_False", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(True), _
                                                        Library.CResource.GetResource("StampOnly1stPage_True", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 印字サイズコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampCharacterSizeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList


            ' Stamp size has only two codes, "Large" and "Small", unlike the point sizes used by
            ' the date and page stamps.
            .Add(New BizCommon.Combo.CComboBoxListItem("Large", _
                                                        Library.CResource.GetResource("StampComCharacterSizeLarge", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Small", _
                                                        Library.CResource.GetResource("StampComCharacterSizeSmall", "", "")))

        End With

        Return objList


    End Function


    ''' <summary>
    ''' 印字位置コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampPositionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Same row-by-row nine-position order, labelled from StampCom resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("LeftTop", _
                                                        Library.CResource.GetResource("StampComPositionLeftTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterTop", _
                                                        Library.CResource.GetResource("StampComPositionCenterTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightTop", _
                                                        Library.CResource.GetResource("StampComPositionRightTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LeftCenter", _
                                                        Library.CResource.GetResource("StampComPositionLeftCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterCenter", _
                                                        Library.CResource.GetResource("StampComPositionCenterCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightCenter", _
                                                        Library.CResource.GetResource("StampComPositionRightCenter", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LeftBottom", _
                                                        Library.CResource.GetResource("StampComPositionLeftBottom", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CenterBottom", _
                                                        Library.CResource.GetResource("StampComPositionCenterBottom", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("RightBottom", _
                                                        Library.CResource.GetResource("StampComPositionRightBottom", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 印字方向(水平）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The no-direction item stores "False", as in the date and page stamp lists.
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("StampComHorizontalDirectionNone", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Left", _
                                                        Library.CResource.GetResource("StampComHorizontalDirectionLeft", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Right", _
                                                        Library.CResource.GetResource("StampComHorizontalDirectionRight", "", "")))
        End With

        Return objList

    End Function


    ''' <summary>
    ''' 印字方向(垂直）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampVerticalDirectionItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The no-direction item stores "False", followed by "Top" and "Bottom".
            .Add(New BizCommon.Combo.CComboBoxListItem(CStr(False), _
                                                        Library.CResource.GetResource("StampComVerticalDirectionNone", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Top", _
                                                        Library.CResource.GetResource("StampComVerticalDirectionTop", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Bottom", _
                                                        Library.CResource.GetResource("StampComHorizontalDirectionBottom", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' スタンプ種類選択コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList
            ' "FixedStamp" is always offered. "UserStamp" is added only when the caller says a
            ' user stamp is registered, so without one the list has a single item.
            .Add(New BizCommon.Combo.CComboBoxListItem("FixedStamp", _
                                                        Library.CResource.GetResource("StampTypeSelectFixedStamp", "", "")))

            If IsEntriedUserStamp Then
                .Add(New BizCommon.Combo.CComboBoxListItem("UserStamp", _
                                                            Library.CResource.GetResource("StampTypeSelectUserStamp", "", "")))
            End If
        End With

        Return objList

    End Function

    ''' <summary>
    ''' 登録済スタンプコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As CFileListStamp) As ArrayList

        Dim objList As ArrayList = New ArrayList
        Dim val As String

        ' Every registered stamp is visited in list order; an empty list gives an empty ArrayList.
        For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1

            ' Entry is compared in lower case against "true", so "True" and "TRUE" both qualify
            ' while "1" or an empty string do not. This differs from ChkEntryUserStamp, which
            ' converts Entry with CBool.
            If objFileListStamp.RegistFileStampList(i).Entry.ToLower = CStr(True).ToLower Then

                ' The label joins the download ID and the name with " | ", so ID "3" and name
                ' "Approved" display as "3 | Approved". The stored value is the download ID alone.
                val = objFileListStamp.RegistFileStampList(i).DownloadFileID & " | " & objFileListStamp.RegistFileStampList(i).Name

                objList.Add(New BizCommon.Combo.CComboBoxListItem(objFileListStamp.RegistFileStampList(i).DownloadFileID, _
                                                                    val))
            End If
        Next

        Return objList

    End Function


    ''' <summary>
    ''' 特殊原稿コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Three special-original codes in a fixed order; the list is the same whatever key is
            ' passed in.
            .Add(New BizCommon.Combo.CComboBoxListItem("MixedOrigin", _
                                                        Library.CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("ZFold", _
                                                        Library.CResource.GetResource("SpacialOrigin_Zfold", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LongOrigin", _
                                                        Library.CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' 解像度コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The model-specific resolution list has the same four square codes as the scan list
            ' but different resource keys.
            .Add(New BizCommon.Combo.CComboBoxListItem("Dpi200x200", _
                                                        Library.CResource.GetResource("ScanType_Dpi_200_200_Mosel", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Dpi300x300", _
                                                        Library.CResource.GetResource("ScanType_Dpi_300_300_Mosel", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Dpi400x400", _
                                                        Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Dpi600x600", _
                                                        Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel", "", "")))

            ' "Dpi200x100" is added last, so the first four indexes line up with the scan list in
            ' GetResolutionItemList.
            .Add(New BizCommon.Combo.CComboBoxListItem("Dpi200x100", _
                                                        Library.CResource.GetResource("ScanType_Dpi_200_100_Mosel", "", "")))

        End With

        Return objList

    End Function

    ''' <summary>
    ''' 原稿画質コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Seven image-quality codes: the scan set from GetOriginalImageItemList without "Map",
            ' with every other code in the same relative order.
            .Add(New BizCommon.Combo.CComboBoxListItem("Text", _
                                                        Library.CResource.GetResource("OriginalImage_Text", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("TextPhoto", _
                                                        Library.CResource.GetResource("OriginalImage_TextPhoto", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Photo", _
                                                        Library.CResource.GetResource("OriginalImage_Photo", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("LowContrastOriginal", _
                                                        Library.CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("TextPrintedPhoto", _
                                                        Library.CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("PrintedPhoto", _
                                                        Library.CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("GenerationCopy", _
                                                        Library.CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
        End With

        Return objList

    End Function


    ''' <summary>
    ''' カラー選択（オート）コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList
            ' Unlike GetAutoColorItemList, this variant always adds "Black", whatever send group
            ' the key is in.
            .Add(New BizCommon.Combo.CComboBoxListItem("FullColor", _
                                                        Library.CResource.GetResource("Color_FullColor", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Grayscale", _
                                                        Library.CResource.GetResource("Color_Grayscale", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Black", _
                                                        Library.CResource.GetResource("Color_Black", "", "")))

        End With

        Return objList

    End Function


    ''' <summary>
    ''' ファイル形式コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataProgramKey, ByVal isCompactXPS As Boolean) As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' The first four formats match the scan list in GetFileFormatItemList; "Xps" is always
            ' fifth.
            .Add(New BizCommon.Combo.CComboBoxListItem("Pdf", _
                                                       Library.CResource.GetResource("ScanFaxType_Pdf", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("CompactPdf", _
                                                       Library.CResource.GetResource("ScanType_CompactPdf", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Jpeg", _
                                                       Library.CResource.GetResource("ScanType_Jpeg", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Tiff", _
                                                       Library.CResource.GetResource("FaxIfaxType_Tiff", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Xps", _
                                                        Library.CResource.GetResource("ScanFaxType_Xps", "", "")))

            ' "CompactXps" is the sixth item, offered only when the caller passes True, so the
            ' list has five or six items.
            If isCompactXPS Then
                .Add(New BizCommon.Combo.CComboBoxListItem("CompactXps", _
                                                        Library.CResource.GetResource("ScanFaxType_Compact_Xps", "", "")))
            End If

        End With

        Return objList

    End Function

    ''' <summary>
    ''' PDF合成設定コンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPdfMergeTypeItemList() As ArrayList

        Dim objList As ArrayList = New ArrayList

        With objList

            ' Two merge codes, "Image" and "Character".
            .Add(New BizCommon.Combo.CComboBoxListItem("Image", _
                                                        Library.CResource.GetResource("PdfMergeType_Image", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("Character", _
                                                        Library.CResource.GetResource("PdfMergeType_Character", "", "")))
        End With

        Return objList

    End Function

    ''' <summary>
    ''' サイズコンボボックスの項目を取得
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV401.CDevice, _
                                        ByVal objProgramKey As DataProgramKey) As ArrayList

        Dim objList As ArrayList = New ArrayList


        With objList

            ' Fourteen sizes are always added first, from A3 through "16K_3". The device-specific
            ' sizes follow, so the index of every fixed size is the same on every device.
            .Add(New BizCommon.Combo.CComboBoxListItem("A3", _
                                                        Library.CResource.GetResource("SizeCode_A3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("B4", _
                                                        Library.CResource.GetResource("SizeCode_B4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("A4", _
                                                        Library.CResource.GetResource("SizeCode_A4", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("B5", _
                                                        Library.CResource.GetResource("SizeCode_B5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("A5", _
                                                        Library.CResource.GetResource("SizeCode_A5", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("B6", _
                                                        Library.CResource.GetResource("SizeCode_B6", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("A6", _
                                                        Library.CResource.GetResource("SizeCode_A6", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("In11x17", _
                                                        Library.CResource.GetResource("SizeCode_In11x17", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("In8_1_2x14", _
                                                        Library.CResource.GetResource("SizeCode_In8_1_2x14", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("In8_1_2x11", _
                                                        Library.CResource.GetResource("SizeCode_In8_1_2x11", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("In7_1_4x10_1_2", _
                                                        Library.CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("In5_1_2x8_1_2", _
                                                        Library.CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("8K_3", _
                                                        Library.CResource.GetResource("SizeCode_8K_3", "", "")))

            .Add(New BizCommon.Combo.CComboBoxListItem("16K_3", _
                                                        Library.CResource.GetResource("SizeCode_16K_3", "", "")))

            ' At most one size is added from the device's capability. Fls1 to Fls6 each add their
            ' own code, while "none" and any other value add nothing.
            Select Case objDeviceInfo.WhatIsMyFoolsCap

                Case FoolsCapType.Fls1
                    .Add(New BizCommon.Combo.CComboBoxListItem("Fls1", _
                                                        Library.CResource.GetResource("SizeCode_Fls1", "", "")))

                Case FoolsCapType.Fls2
                    .Add(New BizCommon.Combo.CComboBoxListItem("Fls2", _
                                                        Library.CResource.GetResource("SizeCode_Fls2", "", "")))

                Case FoolsCapType.Fls3
                    .Add(New BizCommon.Combo.CComboBoxListItem("Fls3", _
                                                        Library.CResource.GetResource("SizeCode_Fls3", "", "")))

                Case FoolsCapType.Fls4
                    .Add(New BizCommon.Combo.CComboBoxListItem("Fls4", _
                                                        Library.CResource.GetResource("SizeCode_Fls4", "", "")))

                Case FoolsCapType.Fls5
                    .Add(New BizCommon.Combo.CComboBoxListItem("Fls5", _
                                                        Library.CResource.GetResource("SizeCode_Fls5", "", "")))

                Case FoolsCapType.Fls6
                    .Add(New BizCommon.Combo.CComboBoxListItem("Fls6", _
                                                        Library.CResource.GetResource("SizeCode_Fls6", "", "")))

                Case FoolsCapType.none
            End Select

            ' Market-specific sizes go last: three for Japan, three for North America, four for
            ' Europe and none for other areas. For example, a Japanese device reporting Fls2 ends
            ' with 14 + 1 + 3 = 18 items.
            Select Case objDeviceInfo.WhatIsMyMarketArea
                Case MarketAreaType.japan
                    .Add(New BizCommon.Combo.CComboBoxListItem("JapanesePostCard", _
                                                                Library.CResource.GetResource("SizeCode_JapanesePostCard", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("PhotoE", _
                                                                Library.CResource.GetResource("SizeCode_PhotoE", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("PhotoL", _
                                                                Library.CResource.GetResource("SizeCode_PhotoL", "", "")))
                Case MarketAreaType.northAmerica
                    .Add(New BizCommon.Combo.CComboBoxListItem("In4x6", _
                                                               Library.CResource.GetResource("SizeCode_In4x6", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("In3x5", _
                                                               Library.CResource.GetResource("SizeCode_In3x5", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("In225x325", _
                                                               Library.CResource.GetResource("SizeCode_In225x325", "", "")))
                Case MarketAreaType.Europe
                    .Add(New BizCommon.Combo.CComboBoxListItem("PostCard4x6", _
                                                               Library.CResource.GetResource("SizeCode_PostCard4x6", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("9x13", _
                                                               Library.CResource.GetResource("SizeCode_9x13", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("10x15", _
                                                               Library.CResource.GetResource("SizeCode_10x15", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("13x18", _
                                                               Library.CResource.GetResource("SizeCode_13x18", "", "")))
            End Select

        End With
        Return objList

    End Function

    ''' <summary>
    ''' リストカラムを生成する
    ''' </summary>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
        With objListColumnCollection
            ' Columns are added in SUBITEM order, 0 to 4. The widths are 65, 40, 150 and 55, and
            ' the address column takes -2.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, _
                                                        Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                        65, _
                                                        HorizontalAlignment.Left, _
                                                        True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, _
                                            Library.CResource.GetResource("ListColumn_No", "", ""), _
                                            40, _
                                            HorizontalAlignment.Center, _
                                            True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                                        Library.CResource.GetResource("ListColumn_ProgramKeyName", "", ""), _
                                                        150, _
                                                        HorizontalAlignment.Left, _
                                                        True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_SEND_MODE, _
                                                        Library.CResource.GetResource("ListColumn_SendMode", "", ""), _
                                                        55, _
                                                        HorizontalAlignment.Left, _
                                                        True))
            ' The address column is last, so whatever width -2 gives it applies to the rightmost
            ' column.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, _
                                                        Library.CResource.GetResource("ListColumn_Address", "", ""), _
                                                        -2, _
                                                        HorizontalAlignment.Left, _
                                                        True))
        End With

        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' リストカラムを再生成する
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                       ByVal lstView As ListView)
        With lstView
            ' ListView.Clear removes all items as well as all columns, so after this call the
            ' caller has to refill the rows.
            .Clear()
            ' Columns are re-added in the order of the collection, so a collection from
            ' CreateListColumns restores the SUBITEM order.
            For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' デフォルト値設定
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection)
        Dim objProgramKey As DataProgramKey
        For Each objProgramKey In objProgramKeyCollection
            ' A key that does not exist gets the full scan/fax defaults. An existing key keeps its
            ' data, and only zero or empty size and zoom values are replaced.
            If Not objProgramKey.IsExist Then
                'デフォルトデータがない場合
                SetDefaultValue_ScanFax(objProgramKey)
            Else
                With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                    ' An empty X or Y is set to "30", and so is any text CDbl reads as zero, such
                    ' as "0" or "0.0". Non-zero values are left as they are.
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
                ' Zoom factors follow the same rule with "1" as the replacement, so a missing or
                ' zero zoom becomes a factor of 1.
                With objProgramKey.ScanConfiguration.Zoom.XYZoom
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
            'デフォルト値が無いないように処理
            With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                ' This runs for every key, existing or not. The port text must be exactly "0" to
                ' be replaced: FTP gets 21 and WebDAV gets 80, the standard FTP and HTTP ports.
                ' Text such as "00" or "" is kept.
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
    ''' デフォルト値設定
    ''' </summary>
    Public Shared Sub SettingDefault(ByVal objProgramKey As DataProgramKey)
        ' The name, send group, send mode and network-fax model are saved before the reset so that
        ' SetDefault(False) cannot lose them.
        Dim strKeyName As String = objProgramKey.Name
        Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
        Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
        Dim strModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model
        With objProgramKey
            ' Everything except the four saved values goes back to defaults here. The saved values
            ' are written back straight afterwards.
            .SetDefault(False)
            .Name = strKeyName
            With .SendConfiguration
                .SendGroup = strSendGroup
                .AddressInfo.SendMode = strSendMode
            End With
            ' The restore has to come before SetDefaultValue_ScanFax, which branches on the key's
            ' WhatIsMySendMode and WhatIsMyTargetModel. The Reffer licence reset then runs last.
            .FaxConfiguration.NetworkFaxMode.Model = strModel
        End With
        'スキャン/ファックスボタンのデータ設定
        SetDefaultValue_ScanFax(objProgramKey)
        'リフア設定のデータ設定
        SetDefaultValue_Reffer(objProgramKey)
    End Sub
    ''' <summary>
    ''' リフア設定のデータ設定
    ''' </summary>
    Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DataProgramKey)
        ' The whole Reffer licence block is reset through its own SetDefault; nothing else on the
        ' key is touched.
        objProgramKey.ReferLicence.SetDefault()

    End Sub
    ''' <summary>
    ''' スキャン/ファックスボタンのデータ設定
    ''' </summary>
    Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataProgramKey)
        'スキャン/ファックスボタンのプログラムキーデータが追加されていない場合
        Dim objScanFaxProgramKey As New DataProgramKey

        ' Defaults are built on a newly constructed key: "TextPrintedPhoto" image quality, a 30 by
        ' 30 original size and frame erase on. Every other scan field keeps the value that new
        ' object starts with.
        With objScanFaxProgramKey
            .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
            .ScanConfiguration.OriginalSize.Dimension.X = "30"
            .ScanConfiguration.OriginalSize.Dimension.Y = "30"
            .ScanConfiguration.OriginalErase.IsFrameErase = True

            ' Every branch sets "Pdf". The only difference between branches is the extra colour
            ' handling for SIP and IP-address fax with a non-colour target model.
            Select Case objProgramKey.WhatIsMySendMode
                Case SendModeType.sipFax, SendModeType.IPAddressFax
                    Select Case objProgramKey.WhatIsMyTargetModel
                        Case TargetModelType.color
                            .ScanConfiguration.FileFormat = "Pdf"
                        ' For SIP or IP-address fax on a non-colour target, the colour info is set
                        ' to non-automatic "Black" and copied onto the real key. This is the only
                        ' part of JobCommonConfiguration this method changes.
                        Case Else
                            .ScanConfiguration.FileFormat = "Pdf"

                            'SendMode=Faxでは、色選択が業務による編集が不可であるため
                            '保存電話帳での色選択項目の保存を行わない様、修正
                            .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                            .JobCommonConfiguration.ColorInfo.Mode = "Black"
                            objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy

                    End Select

                Case Else
                    .ScanConfiguration.FileFormat = "Pdf"
            End Select
            ' The key's ScanConfiguration is replaced wholesale by a Copy of the new one, so
            ' earlier scan settings on the key, including any size or zoom values, are dropped.
            objProgramKey.ScanConfiguration = .ScanConfiguration.Copy
        End With
    End Sub

    ''' <summary>
    ''' 削除処理
    ''' </summary>
    Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DataProgramKey)
        ' Keys with Deleted, NotRegistered or any other flag are left unchanged in the Select; the
        ' name clearing and defaults below still apply to them.
        With objProgramKey
            ' Modified and Registered become Deleted; Appended, OnErrorDuplicate and OnError become NotRegistered. A key
            ' already flagged Deleted or NotRegistered keeps its flag but is still reset below.
            Select Case .EditFlag
                Case EEditFlag.Modified, EEditFlag.Registered
                    .EditFlag = EEditFlag.Deleted
                Case EEditFlag.Appended
                    .EditFlag = EEditFlag.NotRegistered
                Case EEditFlag.OnErrorDuplicate, EEditFlag.OnError
                    .EditFlag = EEditFlag.NotRegistered
            End Select
            ' The name is cleared before SettingDefault, which saves and restores the name, so the
            ' empty name is what survives the reset.
            .Name = ""
            ' SettingDefault keeps the send group, send mode and fax model, so a deleted key keeps
            ' those values while its other settings go back to defaults.
            SettingDefault(objProgramKey)
        End With
    End Sub

    ''' <summary>
    ''' Three compression codes in the order MMR, MR, MH.
    ''' </summary>
    Public Shared Function GetCompressionItemList() As ArrayList
        Dim objList As New ArrayList
        With objList
            .Add(New BizCommon.Combo.CComboBoxListItem("MMR", _
                                                        Library.CResource.GetResource("Ifax_Resolution_Mmr", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("MR", _
                                                        Library.CResource.GetResource("Ifax_Resolution_Mr", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("MH", _
                                                        Library.CResource.GetResource("Ifax_Resolution_Mh", "", "")))
        End With
        Return objList
    End Function

    ''' <summary>
    ''' This parameterless overload offers three paper codes with the A-series labels, whatever the
    ''' device.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList() As ArrayList
        Dim objList As New ArrayList
        With objList
            .Add(New BizCommon.Combo.CComboBoxListItem("A3", _
                                                        Library.CResource.GetResource("Ifax_Paper_A3", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("B4", _
                                                        Library.CResource.GetResource("Ifax_Paper_B4", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("A4", _
                                                        Library.CResource.GetResource("Ifax_Paper_A4", "", "")))
        End With
        Return objList
    End Function
    ''' <summary>
    ''' The stored values are always "A3", "B4" and "A4". Only the labels change by market, so a key
    ''' saved on one market still matches an item on another.
    ''' </summary>
    Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV401.CDevice) As ArrayList
        Dim objList As New ArrayList
        With objList
            Select Case objDeviceInfo.WhatIsMyMarketArea
                ' North America shows Ledger, Legal and Letter labels for the same three codes;
                ' every other market area, including unknown ones, gets the A-series labels.
                Case MarketAreaType.northAmerica
                    .Add(New BizCommon.Combo.CComboBoxListItem("A3", _
                                                        Library.CResource.GetResource("Ifax_Paper_Ledger", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("B4", _
                                                        Library.CResource.GetResource("Ifax_Paper_Legal", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("A4", _
                                                        Library.CResource.GetResource("Ifax_Paper_Letter", "", "")))
                Case Else
                    .Add(New BizCommon.Combo.CComboBoxListItem("A3", _
                                                      Library.CResource.GetResource("Ifax_Paper_A3", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("B4", _
                                                        Library.CResource.GetResource("Ifax_Paper_B4", "", "")))
                    .Add(New BizCommon.Combo.CComboBoxListItem("A4", _
                                                        Library.CResource.GetResource("Ifax_Paper_A4", "", "")))
            End Select

        End With
        Return objList
    End Function
    ''' <summary>
    ''' The parameterless resolution list uses underscore codes such as "600_600", a separate code
    ''' set from the "Dpi" codes of the overload that takes a key.
    ''' </summary>
    Public Shared Function GetResolutionItemList() As ArrayList
        Dim objList As New ArrayList
        With objList
            .Add(New BizCommon.Combo.CComboBoxListItem("600_600", _
                                                        Library.CResource.GetResource("Ifax_Compression_600_600", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("400_400", _
                                                        Library.CResource.GetResource("Ifax_Compression_400_400", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("200_200", _
                                                        Library.CResource.GetResource("Ifax_Compression_200_200", "", "")))
            .Add(New BizCommon.Combo.CComboBoxListItem("200_100", _
                                                        Library.CResource.GetResource("Ifax_Compression_200_100", "", "")))
        End With
        Return objList
    End Function

    ''' <summary>
    ''' 登録済スタンプチェック用
    ''' </summary>
    ''' <param name="objFileListStamp"></param>
    Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As CFileListStamp) As Boolean
        ' The result is True if any registered stamp entry converts to True. An empty list returns
        ' False.
        Dim bEntry As Boolean = False

        For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
            ' Once bEntry is True, AndAlso stops before CBool, so later entries are not converted
            ' and bEntry stays True. Before that, every Entry must be text CBool accepts, or an
            ' InvalidCastException leaves the method. Entries "False", "True", "False" give True
            ' at the second item.
            If (Not bEntry) AndAlso (Not CBool(objFileListStamp.RegistFileStampList(i).Entry)) Then
                bEntry = False
            Else
                bEntry = True
            End If

        Next

        Return bEntry

    End Function

    ''' <summary>
    ''' ヘッダー・フッタースタンプ設定のON・OFFチェック用
    ''' </summary>
    Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As CHeaderFooterInf) As Boolean
        ' The result is True if any header/footer stamp has Enable exactly "On", compared
        ' case-sensitively. An empty list returns False.
        Dim bEntry As Boolean = False

        For i As Integer = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1

            If objHeaderFooterStamp.HeaderFooterStampList(i).Enable = "On" Then
                bEntry = True
            Else
                ' The If returns 1 or 0, which converts back to True or False, so an entry that is
                ' not "On" leaves bEntry as it was and an earlier "On" is never lost.
                bEntry = If(bEntry = True, 1, 0)
            End If
        Next
        Return bEntry
    End Function

    ''' <summary>
    ''' 貼り付け可能データから条件に合うキーデータの一覧を取得する
    ''' </summary>
    ''' <param name="objMyDeviceInfo">機器情報</param>
    ''' <param name="objParameterInfo">パラメータ情報</param>
    Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As CProgramKeyCollection, _
                                              ByVal objMyDeviceInfo As DataObjectV401.CDevice, _
                                              ByVal objParameterInfo As GUI.CParameterInfo) As CProgramKeyCollection

        ' A new collection is built; the clipboard collection itself is not changed. Kept keys
        ' follow clipboard order, and an empty clipboard gives an empty result.
        Dim objProgramKeyList As New CProgramKeyCollection
        For Each entry As DataProgramKey In objClipProgramKeyCollection
            Dim objClone As DataProgramKey = Nothing
            With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                ' Internet fax, SIP fax, IP-address fax and WebDAV keys are kept only if the
                ' parameter info reports support for that mode on this device; unsupported ones
                ' are left out without any error.
                Select Case entry.WhatIsMySendMode
                    Case SendModeType.ifax
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objClone = entry.Copy
                        End If
                    Case SendModeType.sipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objClone = entry.Copy
                        End If
                    Case SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objClone = entry.Copy
                        End If
                    Case SendModeType.webDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objClone = entry.Copy
                        End If
                    ' Keys in every other send mode, including None and the Abbr modes, are always
                    ' kept.
                    Case Else
                        objClone = entry.Copy
                End Select
                ' Only keys that passed the support test reach the result; a key left out keeps
                ' objClone as Nothing because it is reset at the top of each pass.
                If Not objClone Is Nothing Then
                    objProgramKeyList.Add(objClone.Copy)
                End If
            End With
        Next

        Return objProgramKeyList

    End Function

    ''' <summary>
    ''' This nested enum takes the values All = 0, Scan = 1 and Fax = 2. Because it lives inside the
    ''' class, it hides the imported CEnumDefine.SendGroupType, which is why the methods above spell
    ''' out the full namespace path for that enum.
    ''' </summary>
    Public Enum SendGroupType
        All
        Scan
        Fax
    End Enum
End Class
End Namespace
