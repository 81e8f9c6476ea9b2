' Shared helpers for a program-key editing screen. They validate keys one at a time or across an
' imported collection, count and delete entries through their EditFlag, reset keys to default scan
' and fax settings, and filter clipboard keys before a paste. They also build the value and label
' pairs for each combo box and the list view's columns. Validator is the core check:
' ImportDataValidator runs it over each entered key and marks failures OnError, which DataCount
' and DeleteProgramKey then treat through the same EditFlag values. Besides returning a resource
' key, Validator writes an error item and status onto the shared Define.Validater object, so
' anyone who wants those details has to read them straight after the call. Every list method
' returns a new ArrayList of CComboBoxListItem objects, each built from a fixed value string and a
' label looked up through Library.CResource.GetResource.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v2.Library.Combo
Namespace Utility
#Region " プログラムキー Utility "
    ''' <summary>プログラムキー Utility</summary>
    Public Class CProgramKey

#Region " サブアイテム Index列挙体 "

        ''' <summary>編集モード</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0

        ''' <summary>番号</summary>
        Public Const SUBITEM_NUMBER As Integer = 1

        ''' <summary>名称</summary>
        Public Const SUBITEM_NAME As Integer = 2

        ''' <summary>送信モード</summary>
        Public Const SUBITEM_SEND_MODE As Integer = 3

        ''' <summary>送信先</summary>
        Public Const SUBITEM_ADDRESS As Integer = 4

#End Region

#Region " Validator作成 "

        ''' <summary>Validator作成</summary>
        ''' <param name="objProgramKey">検査対象</param>
        ''' <param name="strErrorResource">検査エラー時、エラーリソース</param>
        ''' <param name="strUseBoxID">BOX使用ID</param>
        ''' <param name="blnDoSendTypeNoneCheck">送信タイプNoneチェック実行フラグ</param>
        ''' <returns>検査判定(TRUE:合格 FALSE:エラー)</returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey, _
                                            ByRef strErrorResource As String, ByVal strUseBoxID As String, _
                                            ByVal blnDoSendTypeNoneCheck As Boolean, ByVal devDate As String) As Boolean

            ' The checks run in a fixed order: the required-item check through Define.Validater,
            ' the optional color-model check, the send-mode checks, and then the S/MIME
            ' certificate expiry check, which runs only if nothing has failed yet. The result is
            ' True only when strErrorResource ends empty; on failure it holds the resource key for
            ' the message. The ByRef string is cleared first because ImportDataValidator passes
            ' the same variable for every key, and a key left over from an earlier failure would
            ' otherwise fail the next key.
            strErrorResource = "" 'エラーリソースクリア

            '【最初に発見した必須なし入力エラー】
            If strErrorResource = "" Then
                ' The string was cleared just above, so this block always runs. Define.Validater
                ' is shared state: the item and the status to test are written onto it before
                ' Execute, which is given only the key. The later checks in this method overwrite
                ' the same two fields before they set their own error resource.
                Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.AbbrNo
                Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.Necessary
                ' Execute returns False when the required-item test fails. Its details are then
                ' read from ErrorLists rather than from the return value.
                If Define.Validater.Execute(objProgramKey) = False Then
                    ' Only the first entry of ErrorLists becomes the resource, so when several
                    ' required items are missing the caller learns of just one of them. DirectCast
                    ' needs that entry to be an ErrorListItem, and an entry of any other type
                    ' throws InvalidCastException.
                    Dim objError As Define.ErrorListItem = DirectCast(Define.Validater.ErrorLists(0), Define.ErrorListItem)
                    ' CValidateError.ToResource turns the entry's status and format-pattern value
                    ' into the resource key that is handed back through strErrorResource.
                    strErrorResource = CValidateError.ToResource(objError.ErrorStatus, objError.ErrorFormatPatternValue)
                End If
                ' A failed required-item check returns at once, so none of the send-mode or
                ' certificate checks ever runs on a key that lacks required data.
                If Not strErrorResource = "" Then
                    Return False
                End If
            End If

            '【送信タイプ「None」チェック】
            If blnDoSendTypeNoneCheck Then
                ' This runs only when blnDoSendTypeNoneCheck is True. ImportDataValidator passes
                ' False, so imported keys skip both this check and the None send-mode check below.
                ' A key whose target model is Color and whose scan setting is disabled fails here.
                If objProgramKey.WhatIsMyTargetModel() = DataObjectV345.Device.Common.CEnumDefine.TargetModelType.Color Then
                    If objProgramKey.IsEnableScanSetting = False Then
                        ' The shared fields are pointed at the send-mode item with a FormatPattern
                        ' status. This replaces the AbbrNo/Necessary values set for the required
                        ' check, so anything that reads Define.Validater after this failure is
                        ' directed to the send mode.
                        Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                        ' This failure returns straight away, so the send-mode Select and the
                        ' certificate check are never reached for such a key.
                        strErrorResource = "Error_ModelTypeColor"
                        Return False
                    End If
                End If
            End If

            ' Send-mode checks. Neither branch returns: each only sets strErrorResource, and the
            ' certificate check below runs only while that string is still empty. Send modes other
            ' than Box and None have nothing checked at this step.
            Select Case objProgramKey.WhatIsMySendMode()
                Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Box
                    ' The Box check is skipped entirely when strUseBoxID is empty, so with no BOX
                    ' ID a Box key always passes this step. CheckNeccesaryBox is handed
                    ' strErrorResource, and the final test at the end of the method sees whatever
                    ' value the variable holds afterwards.
                    If strUseBoxID <> "" Then
                        Call CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, strUseBoxID)
                    End If
                Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.None
                    ' A None send mode is an error only under the optional check, and only when
                    ' both the communication setting and the scan setting are disabled; a key with
                    ' either one enabled passes. The plain And on the next line evaluates both
                    ' properties, unlike AndAlso.
                    If blnDoSendTypeNoneCheck Then
                        If objProgramKey.IsEnableCommunicationSetting = False _
                        And objProgramKey.IsEnableScanSetting = False Then
                            ' The same send-mode item and FormatPattern status are recorded as for
                            ' the color-model failure, so both None-related failures point at the
                            ' same field.
                            Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                            ' Unlike the color-model failure above, this sets the resource without
                            ' returning. The certificate check is then skipped because the
                            ' resource is no longer empty, and the method returns False.
                            strErrorResource = "Error_NoneSendMode"
                        End If
                    End If
            End Select

            '【CRTファイル有効期限チェック】
            If strErrorResource = "" Then
                ' Certificate expiry applies only to Email keys whose SmimeData is exactly
                ' "Exist". Every other send mode, and an Email key with any other SmimeData value,
                ' passes without a certificate being parsed.
                Select Case objProgramKey.WhatIsMySendMode()
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Email
                        With objProgramKey.SendConfiguration.AddressInfo
                            If .SmimeData = "Exist" Then
                                ' The certificate is built from SmimeSetting.CertData outside the
                                ' Try, so data the X509Certificate constructor cannot read throws
                                ' out of Validator instead of producing an error resource.
                                Dim x509Cert As New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)

                                Try
                                    ' Both sides are strings converted by CType, so the
                                    ' certificate's expiration string and devDate must each be in
                                    ' a form the current culture can parse; a string that does not
                                    ' convert throws InvalidCastException, which this Try does not
                                    ' catch. The compare is strict: an expiration one day before
                                    ' devDate fails with Error_SMime_File, while an expiration
                                    ' exactly equal to devDate passes.
                                    If CType(x509Cert.GetExpirationDateString, Date) < CType(devDate, Date) Then
                                        ' The shared validator fields again point at the send-mode
                                        ' item, not at a certificate field, so the certificate
                                        ' error is reported against the send mode.
                                        Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                        Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                        strErrorResource = "Error_SMime_File"
                                    End If

                                Finally
                                    ' Setting the variable to Nothing in Finally happens whether
                                    ' the compare succeeds or throws; it does not stop an
                                    ' exception from propagating to the caller.
                                    x509Cert = Nothing
                                End Try

                            End If

                        End With
                End Select
            End If

            ' The verdict depends only on whether a check left a resource key. A check that
            ' changes the shared validator fields without setting a resource does not fail the
            ' key.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function

#End Region

#Region " インポートデータError設定 "

        ''' <summary>インポートデータError設定</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <param name="sUseBoxID">検査BOXID</param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection, _
                                             ByVal sUseBoxID As String, ByVal devDate As String)

            ' Validates every entered key of an imported collection with the optional color-model
            ' and None checks turned off. A failing key gets EditFlag OnError. A passing key keeps
            ' whatever EditFlag it had, so running this again does not clear an earlier OnError.
            ' The resource key itself is discarded; only the flag records the failure. One
            ' strErrorResource variable serves all iterations, which works only because Validator
            ' clears it on entry.
            Dim strErrorResource As String = ""

            For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Keys whose IsEntry is False are skipped, so they are neither validated nor
                    ' flagged.
                    If .IsEntry Then
                        ' devDate and sUseBoxID pass through unchanged. Imported Email keys with
                        ' an S/MIME certificate are checked against the same device date, and Box
                        ' keys are checked only when sUseBoxID is not empty.
                        If Validator(objProgramKey, strErrorResource, sUseBoxID, False, devDate) = False Then
                            .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                End With
            Next

        End Sub

#End Region

#Region " 設定項目数・空き数・異常数カウント "

        ''' <summary>設定項目数・空き数・異常数カウント</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <param name="intEntryCount">設定値</param>
        ''' <param name="intEmptyCount">空き値</param>
        ''' <param name="intErrorCount">異常値</param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)

            ' All three outputs are reset first, so any values the caller passes in are ignored.
            ' Entries are counted by flag. The empty count is then the collection size minus the
            ' entries, so every key whose flag is not Registered, Appended or Modified counts as
            ' empty. For example, 10 keys with 3 Registered, 1 Appended and 2 Deleted give 4
            ' entries and 6 empty.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            '設定項目数
            For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                ' A key flagged Deleted, NotRegistered, OnError or OnErrorDuplicate matches none
                ' of these cases and so lands in the empty count, even if it still holds data.
                Select Case objProgramKey.EditFlag
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered _
                    , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended _
                    , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                        '有り
                        intEntryCount += 1
                End Select
            Next

            '空き数
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount

        End Sub

#End Region

#Region " 送信モードリスト生成 "

        ''' <summary>送信モードリスト生成</summary>
        ''' <param name="strSendModeList">送信モードリスト</param>
        ''' <param name="objParameterInfo">追加・除外 パラメータ情報</param>
        ''' <remarks></remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), _
                                             ByVal objParameterInfo As GUI.CParameterInfo, _
                                             ByVal strSendGroup As String, _
                                             ByVal objDeviceInfo As DataObjectV345.CDevice)

            '環境情報用　Email/Fax/Folder
            Call AddSendModeList(strSendModeList, "Email")
            ' Send-mode names are appended onto strSendModeList in a fixed order. If the caller
            ' passes a non-empty array, the names go after its existing elements; if it passes
            ' Nothing, a new array is started. Starting from Nothing with Box support, the result
            ' has 13 elements, indices 0 to 12, ending with the empty string; without Box support
            ' it has 12. Any mapping from list position to mode has to follow this order, since
            ' Box shifts every later entry by one.
            Call AddSendModeList(strSendModeList, "Fax")
            Call AddSendModeList(strSendModeList, "Ftp")
            Call AddSendModeList(strSendModeList, "WebDav")
            Call AddSendModeList(strSendModeList, "Smb")
            Call AddSendModeList(strSendModeList, "IPAddressFax")
            Call AddSendModeList(strSendModeList, "SipFax")
            Call AddSendModeList(strSendModeList, "Ifax")


            ' Box is offered only when the parameter info reports Box support for the given
            ' device, which makes the positions of Abbr, GroupAbbr, None and the empty entry
            ' depend on the device.
            If objParameterInfo.IsSupportBox(objDeviceInfo) Then
                Call AddSendModeList(strSendModeList, "Box")
            End If


            ' The address-book modes Abbr and GroupAbbr follow the protocol modes and Box, and
            ' None comes after them.
            Call AddSendModeList(strSendModeList, "Abbr")
            Call AddSendModeList(strSendModeList, "GroupAbbr")
            Call AddSendModeList(strSendModeList, "None")

            ' The empty string is always added last, giving a blank choice at the end of the list
            ' whatever the device supports.
            Call AddSendModeList(strSendModeList, "")

        End Sub

        ''' <summary>送信モード追加</summary>
        ''' <param name="strSendModeList">送信モードリスト</param>
        ''' <param name="strSendMode">追加するモード</param>
        ''' <remarks></remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)

            ' Each call grows the array by exactly one element. A Nothing array becomes a
            ' one-element array holding the new mode. Otherwise ReDim Preserve reallocates the
            ' array and copies the existing elements before the new mode is stored at the end.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                ' An array of 3 elements has UBound 2, so iNextNo is 3 and the array grows to 4
                ' elements with the new mode at index 3. A zero-length array has UBound -1, which
                ' gives iNextNo 0 and a one-element array.
                Dim iNextNo As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(iNextNo)
                strSendModeList(iNextNo) = strSendMode
            End If

        End Sub

#End Region

#Region " プログラムキー 編集有無判定 "

        ''' <summary>プログラムキー 編集有無判定</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <returns>編集有無判定(TRUE:編集有 FALSE:編集無)</returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection) As Boolean

            ' Delegates entirely to the collection's IsEdited property; no per-key check is done
            ' here.
            Return objProgramKeyCollection.IsEdited

        End Function

#End Region

#Region " プログラムキー 異常項目判定 "

        ''' <summary>プログラムキー 異常項目判定</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <returns>異常項目判定(TRUE:異常有 FALSE:異常無)</returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection) As Boolean

            ' Delegates to the collection's IsError. This class does not scan the keys itself, so
            ' the collection decides what counts as an error.
            Return objProgramKeyCollection.IsError

        End Function

#End Region

#Region " プログラムキー 削除 ( 指定アドレス帳 ) "

        ''' <summary>プログラムキー 削除 ( 指定アドレス帳 )</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <param name="strAbbrNo">アドレス帳アドレス番号</param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection _
                                        , ByVal strAbbrNo As String)

            ' Every Abbr key linked to strAbbrNo is reset, not just the first one, and a
            ' non-numeric strAbbrNo does nothing. Numbers are compared as integers, so "007"
            ' matches a key whose AbbrNo is "7". Unlike IsFoundLinkAbbrData, the key's own AbbrNo
            ' is not tested with IsNumeric and there is no Try. An Abbr key whose AbbrNo does not
            ' convert therefore makes CType throw, and the exception leaves the loop.
            If IsNumeric(strAbbrNo) Then
                For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' AndAlso tries the integer conversion only for keys in Abbr mode; keys in
                        ' other modes are never converted or changed.
                        If .WhatIsMySendMode = DataObjectV345.Device.Common.CEnumDefine.SendModeType.Abbr AndAlso _
                            CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(strAbbrNo, Integer) Then
                            ' The EditFlag is read before SetDefault(False), so the branch below
                            ' decides from the flag the key had before the reset, whatever
                            ' SetDefault does to it.
                            Dim enmBEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            .SetDefault(False)
                            ' An Appended key becomes NotRegistered. Case Else turns every other
                            ' prior flag into Deleted, including NotRegistered and the error
                            ' flags. This differs from DeleteProgramKey, where OnError and
                            ' OnErrorDuplicate become NotRegistered and unlisted flags stay
                            ' unchanged.
                            Select Case enmBEditFlag
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                    .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            End Select
                        End If
                    End With
                Next
            End If

        End Sub

#End Region

#Region " プログラムキー 検索 ( 指定アドレス帳 ) "

        ''' <summary>プログラムキー 検索 ( 指定アドレス帳 )</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <param name="strAbbrNo">アドレス帳アドレス番号</param>
        ''' <returns>検査判定(TRUE:存在あり FALSE:存在なし)</returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection _
                                , ByVal strAbbrNo As String) As Boolean

            ' blnResult starts False and is set only on a match, so an empty collection or a
            ' non-numeric strAbbrNo returns False without any key being tested.
            Dim blnResult As Boolean = False
            Try
                ' This stops at the first Abbr key with a matching number, compared as integers.
                ' Keys whose AbbrNo is not numeric are skipped. Any other exception during the
                ' scan is caught, and the result then stays False.
                If IsNumeric(strAbbrNo) Then
                    For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                        With objProgramKey
                            ' IsNumeric sits between the mode test and the conversion, and AndAlso
                            ' stops at the first False operand, so CType is reached only with a
                            ' numeric AbbrNo.
                            If .WhatIsMySendMode = DataObjectV345.Device.Common.CEnumDefine.SendModeType.Abbr AndAlso _
                            IsNumeric(.SendConfiguration.AddressInfo.AbbrNo) AndAlso _
                            CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(strAbbrNo, Integer) Then
                                blnResult = True
                                Exit For
                            End If
                        End With
                    Next
                End If
            Catch ex As Exception

            End Try
            Return blnResult

        End Function

#End Region

#Region " プログラムキー 削除 ( 指定グループアドレス帳 ) "

        ''' <summary>プログラムキー 削除 ( 指定グループアドレス帳 )</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <param name="strGroupAbbrNo">グループアドレス帳アドレス番号</param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection _
                                        , ByVal strGroupAbbrNo As String)

            ' Works like RemoveAbbrData, but for GroupAbbr keys. Every key in GroupAbbr mode whose
            ' GroupAbbrNo equals strGroupAbbrNo as an integer is reset, and nothing happens when
            ' strGroupAbbrNo is not numeric. As there, a GroupAbbr key whose GroupAbbrNo does not
            ' convert makes CType throw out of the loop, since this method has neither an
            ' IsNumeric guard on the key nor a Try.
            If IsNumeric(strGroupAbbrNo) Then
                For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = DataObjectV345.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso _
                            CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(strGroupAbbrNo, Integer) Then
                            ' The flag is captured before SetDefault(False). An Appended key
                            ' becomes NotRegistered and every other prior flag becomes Deleted,
                            ' the same rule as RemoveAbbrData.
                            Dim enmBEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            .SetDefault(False)
                            Select Case enmBEditFlag
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                    .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            End Select
                        End If
                    End With
                Next
            End If

        End Sub

#End Region

#Region " プログラムキー 検索 ( 指定グループアドレス帳 ) "

        ''' <summary>プログラムキー 検索 ( 指定グループアドレス帳 )</summary>
        ''' <param name="objProgramKeyCollection">検査対象プログラムキーコレクション</param>
        ''' <param name="strGroupAbbrNo">グループアドレス帳アドレス番号</param>
        ''' <returns>検査判定(TRUE:存在あり FALSE:存在なし)</returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection _
                                    , ByVal strGroupAbbrNo As String) As Boolean

            Dim blnResult As Boolean = False
            ' The Try spans the whole scan, so an exception from the enumeration itself is also
            ' swallowed and reported as not found.
            Try
                ' This works like IsFoundLinkAbbrData, but for GroupAbbr keys. Keys whose
                ' GroupAbbrNo is not numeric are skipped. The first match gives True, and any
                ' other exception during the scan gives False.
                If IsNumeric(strGroupAbbrNo) Then
                    For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                        With objProgramKey
                            If .WhatIsMySendMode = DataObjectV345.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso _
                            IsNumeric(.SendConfiguration.AddressInfo.GroupAbbrNo) AndAlso _
                            CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(strGroupAbbrNo, Integer) Then
                                blnResult = True
                                Exit For
                            End If
                        End With
                    Next
                End If
            Catch ex As Exception

            End Try
            Return blnResult

        End Function

#End Region

#Region " 解像度 リストアイテム取得 "

        ''' <summary>解像度 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                                        ) As ArrayList

            ' The choices depend on the key's send group: four fax resolutions for Fax and four
            ' DPI values for Scan. Any other group falls through the Select, and an empty list
            ' comes back rather than Nothing.
            Dim aryList As New ArrayList

            With aryList
                Select Case objProgramKey.WhatIsMySendGroup

                    ' Fax resolutions run from Normal up to UltraSuperFine in that order.
                    Case DataObjectV345.Device.Common.CEnumDefine.SendGroupType.Fax
                        .Add(New CComboBoxListItem("Normal", Library.CResource.GetResource("FaxType_Normal")))
                        .Add(New CComboBoxListItem("Fine", Library.CResource.GetResource("FaxType_Fine")))
                        .Add(New CComboBoxListItem("SuperFine", Library.CResource.GetResource("FaxType_SuperFine")))
                        .Add(New CComboBoxListItem("UltraSuperFine", Library.CResource.GetResource("FaxType_UltraSuperFine")))

                    ' The scan values use the "Dpi" prefix form, which differs from the underscore
                    ' form of the parameterless Ifax overload further down.
                    Case DataObjectV345.Device.Common.CEnumDefine.SendGroupType.Scan
                        .Add(New CComboBoxListItem("Dpi200x200", Library.CResource.GetResource("ScanType_Dpi_200_200")))
                        .Add(New CComboBoxListItem("Dpi300x300", Library.CResource.GetResource("ScanType_Dpi_300_300")))
                        .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400")))
                        .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600")))

                End Select
            End With

            Return aryList
        End Function

#End Region

#Region " ファイル形式 リストアイテム取得 "

        ''' <summary>ファイル形式 リストアイテム取得</summary>
        ''' <param name="objProgramKey">プログラムキー</param>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey) As ArrayList

            ' File formats are chosen by send group, then send mode, then target model. In the Fax
            ' group, IP-address and SIP fax offer Pdf for a Color model and Tiff for a Monochrome
            ' model, and any other model gets an empty list; Ifax offers only Tiff; every other
            ' fax mode offers Pdf and Tiff. The Scan group offers four formats, and any other
            ' group gets an empty list. For example, a SipFax key on a Monochrome model yields a
            ' single Tiff entry.
            Dim aryList As New ArrayList

            With aryList
                Select Case objProgramKey.WhatIsMySendGroup()

                    Case DataObjectV345.Device.Common.CEnumDefine.SendGroupType.Fax

                        Select Case objProgramKey.WhatIsMySendMode
                            Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax, DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax
                                ' Exactly one format comes out per model for these two modes, so
                                ' the list has one entry, or none for a model other than Color or
                                ' Monochrome.
                                Select Case objProgramKey.WhatIsMyTargetModel()
                                    Case DataObjectV345.Device.Common.CEnumDefine.TargetModelType.Color
                                        .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf")))
                                    Case DataObjectV345.Device.Common.CEnumDefine.TargetModelType.Monochrome
                                        .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff")))
                                End Select
                            ' Ifax is limited to Tiff whatever the target model.
                            Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax
                                .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff")))
                            ' Any other send mode inside the Fax group gets both formats, Pdf
                            ' first.
                            Case Else

                                .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf")))
                                .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff")))
                        End Select

                    ' Scan keys get the full set, Pdf, CompactPdf, Jpeg and Tiff, with no check of
                    ' mode or model.
                    Case DataObjectV345.Device.Common.CEnumDefine.SendGroupType.Scan

                        .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("CompactPdf", Library.CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem("Jpeg", Library.CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff")))

                End Select

            End With

            Return aryList

        End Function

#End Region

#Region " 原稿画質 リストアイテム取得 "

        ''' <summary>原稿画質 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                                        ) As ArrayList

            ' Scan keys get eight image types; every other send group gets only the first four, in
            ' the same order. Text, TextPhoto, Photo and LowContrastOriginal are therefore valid
            ' stored values in both lists, while the last four exist only for Scan.
            Dim aryList As New ArrayList

            With aryList
                If objProgramKey.WhatIsMySendGroup = DataObjectV345.Device.Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Text", Library.CResource.GetResource("OriginalImage_Text")))
                    .Add(New CComboBoxListItem("TextPhoto", Library.CResource.GetResource("OriginalImage_TextPhoto")))
                    .Add(New CComboBoxListItem("Photo", Library.CResource.GetResource("OriginalImage_Photo")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", Library.CResource.GetResource("OriginalImage_LowContrastOriginal")))
                    .Add(New CComboBoxListItem("TextPrintedPhoto", Library.CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                    .Add(New CComboBoxListItem("PrintedPhoto", Library.CResource.GetResource("OriginalImage_PrintedPhoto")))
                    .Add(New CComboBoxListItem("Map", Library.CResource.GetResource("OriginalImage_Map")))
                    .Add(New CComboBoxListItem("GenerationCopy", Library.CResource.GetResource("OriginalImage_GenerationCopy")))
                Else
                    .Add(New CComboBoxListItem("Text", Library.CResource.GetResource("OriginalImage_Text")))
                    .Add(New CComboBoxListItem("TextPhoto", Library.CResource.GetResource("OriginalImage_TextPhoto")))
                    .Add(New CComboBoxListItem("Photo", Library.CResource.GetResource("OriginalImage_Photo")))
                    .Add(New CComboBoxListItem("LowContrastOriginal", Library.CResource.GetResource("OriginalImage_LowContrastOriginal")))
                End If
            End With

            Return aryList

        End Function

#End Region

#Region " 自動カラー選択時動作 リストアイテム取得 "

        ''' <summary>自動カラー選択時動作 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                                        ) As ArrayList


            ' FullColor and Grayscale are always offered, and Black is appended only for the Scan
            ' group, so a non-Scan key's list has two entries.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("FullColor", Library.CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", Library.CResource.GetResource("Color_Grayscale")))
                If objProgramKey.WhatIsMySendGroup() = DataObjectV345.Device.Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("Color_Black")))
                End If

            End With

            Return aryList

        End Function

#End Region

#Region " 濃度 リストアイテム取得 "

        ''' <summary>濃度 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDensityItemList() As ArrayList
            ' Nine fixed levels, stored as the strings "-4" to "4" in ascending order, with "0" as
            ' the middle entry at index 4.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("-4", Library.CResource.GetResource("Density_D4")))
                .Add(New CComboBoxListItem("-3", Library.CResource.GetResource("Density_D3")))
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("Density_D2")))
                .Add(New CComboBoxListItem("-1", Library.CResource.GetResource("Density_D1")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("Density_N")))
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("Density_L1")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("Density_L2")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("Density_L3")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("Density_L4")))

            End With

            Return aryList

        End Function

#End Region

#Region " 地肌濃度 リストアイテム取得 "

        ''' <summary>地肌濃度 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetBackDensityItemList() As ArrayList
            ' Nine levels are listed from the D4 label through N to L4, with stored values 9, 6,
            ' 4, 2, 0, -2, -4, -6 and -9. The steps between values are not equal, so a stored
            ' value cannot be worked out from the list index and has to be matched by value. The
            ' list also runs in descending order, unlike GetDensityItemList.
            Dim aryList As New ArrayList
            With aryList
                .Add(New CComboBoxListItem("9", Library.CResource.GetResource("BackDensity_D4")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("BackDensity_D3")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("BackDensity_D2")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("BackDensity_D1")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("BackDensity_N")))
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("BackDensity_L1")))
                .Add(New CComboBoxListItem("-4", Library.CResource.GetResource("BackDensity_L2")))
                .Add(New CComboBoxListItem("-6", Library.CResource.GetResource("BackDensity_L3")))
                .Add(New CComboBoxListItem("-9", Library.CResource.GetResource("BackDensity_L4")))
            End With

            Return aryList
        End Function

#End Region

#Region " 明度 リストアイテム取得 "

        ''' <summary>明度 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetBrightnessItemList() As ArrayList

            ' Nineteen levels from "-9" to "9" in steps of one, labelled M9 to M1, 0, and P1 to
            ' P9; the entry for "0" sits at index 9.
            Dim aryList As New ArrayList

            With aryList
                '-9～-1
                .Add(New CComboBoxListItem("-9", Library.CResource.GetResource("Brightness_M9")))
                .Add(New CComboBoxListItem("-8", Library.CResource.GetResource("Brightness_M8")))
                .Add(New CComboBoxListItem("-7", Library.CResource.GetResource("Brightness_M7")))
                .Add(New CComboBoxListItem("-6", Library.CResource.GetResource("Brightness_M6")))
                .Add(New CComboBoxListItem("-5", Library.CResource.GetResource("Brightness_M5")))
                .Add(New CComboBoxListItem("-4", Library.CResource.GetResource("Brightness_M4")))
                .Add(New CComboBoxListItem("-3", Library.CResource.GetResource("Brightness_M3")))
                .Add(New CComboBoxListItem("-2", Library.CResource.GetResource("Brightness_M2")))
                .Add(New CComboBoxListItem("-1", Library.CResource.GetResource("Brightness_M1")))
                '0
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("Brightness_0")))
                '1～9
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("Brightness_P1")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("Brightness_P2")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("Brightness_P3")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("Brightness_P4")))
                .Add(New CComboBoxListItem("5", Library.CResource.GetResource("Brightness_P5")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("Brightness_P6")))
                .Add(New CComboBoxListItem("7", Library.CResource.GetResource("Brightness_P7")))
                .Add(New CComboBoxListItem("8", Library.CResource.GetResource("Brightness_P8")))
                .Add(New CComboBoxListItem("9", Library.CResource.GetResource("Brightness_P9")))

            End With

            Return aryList

        End Function

#End Region

#Region " シャープネス リストアイテム取得 "

        ''' <summary>シャープネス リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSharpnessItemList() As ArrayList

            ' Seven levels stored in steps of three: "-9", "-6", "-3", "0", "3", "6" and "9". The
            ' label suffix counts steps rather than the value, so "-6" shows the Sharpness_M2
            ' label and "9" the Sharpness_P3 label.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("-9", Library.CResource.GetResource("Sharpness_M3")))
                .Add(New CComboBoxListItem("-6", Library.CResource.GetResource("Sharpness_M2")))
                .Add(New CComboBoxListItem("-3", Library.CResource.GetResource("Sharpness_M1")))
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("Sharpness_0")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("Sharpness_P1")))
                .Add(New CComboBoxListItem("6", Library.CResource.GetResource("Sharpness_P2")))
                .Add(New CComboBoxListItem("9", Library.CResource.GetResource("Sharpness_P3")))

            End With

            Return aryList

        End Function

#End Region

#Region " 暗号化レベル リストアイテム取得 "

        ''' <summary>暗号化レベル リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEncipherLevelItemList() As ArrayList
            ' Only Level1 and Level3 are offered, in that order; there is no Level2 entry in this
            ' list.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Level1", Library.CResource.GetResource("EncipherLevel_Level1")))
                .Add(New CComboBoxListItem("Level3", Library.CResource.GetResource("EncipherLevel_Level3")))
            End With

            Return aryList

        End Function

#End Region

#Region " パスワードポリシー許可変更レベル リストアイテム取得 "

        ''' <summary>パスワードポリシー許可変更レベル リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        Public Shared Function GetPermitChangeLevelItemList() As ArrayList
            ' Four levels, Type1, Type2, Type3 and Type5; there is no Type4 entry.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Type1", Library.CResource.GetResource("PermitChangeLevel_Type1")))
                .Add(New CComboBoxListItem("Type2", Library.CResource.GetResource("PermitChangeLevel_Type2")))
                .Add(New CComboBoxListItem("Type3", Library.CResource.GetResource("PermitChangeLevel_Type3")))
                .Add(New CComboBoxListItem("Type5", Library.CResource.GetResource("PermitChangeLevel_Type5")))
            End With

            Return aryList

        End Function

#End Region

#Region " Datedタイプ設定 "

        ''' <summary>共通日付形式 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampComDateTypeItemList() As ArrayList

            ' The five date formats are added in the order Date1, Date4, Date2, Date5, Date3, so a
            ' format's position in the combo box does not follow the number in its value, and
            ' matching an item has to go by value rather than index.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Date1", Library.CResource.GetResource("DateStampComDateType1")))
                .Add(New CComboBoxListItem("Date4", Library.CResource.GetResource("DateStampComDateType4")))
                .Add(New CComboBoxListItem("Date2", Library.CResource.GetResource("DateStampComDateType2")))
                .Add(New CComboBoxListItem("Date5", Library.CResource.GetResource("DateStampComDateType5")))
                .Add(New CComboBoxListItem("Date3", Library.CResource.GetResource("DateStampComDateType3")))
            End With

            Return aryList

        End Function

#End Region

#Region " 共通時刻形式 リストアイテム取得 "

        ''' <summary>共通時刻形式 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList

            ' Off comes first, followed by the two time formats.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("DateStampComTimeTypeOff")))
                .Add(New CComboBoxListItem("Time1", Library.CResource.GetResource("DateStampComTimeType1")))
                .Add(New CComboBoxListItem("Time2", Library.CResource.GetResource("DateStampComTimeType2")))
            End With

            Return aryList

        End Function

#End Region

#Region " 初頁のみリストアイテム取得 "

        ''' <summary>初頁のみリストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList

            ' The values come from CStr(False) and CStr(True), which in Visual Basic give "False"
            ' and "True", with False listed first.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("DateStampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("DateStampOnly1stPage_True")))
            End With

            Return aryList

        End Function

#End Region

#Region " 色選択 リストアイテム取得 "

        ''' <summary>色選択 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampComColorTypeItemList() As ArrayList

            ' Seven fixed colors with Black first. The same value strings appear in the page stamp
            ' and stamp color lists, each with its own resource prefix.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("DateStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", Library.CResource.GetResource("DateStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", Library.CResource.GetResource("DateStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", Library.CResource.GetResource("DateStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", Library.CResource.GetResource("DateStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", Library.CResource.GetResource("DateStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", Library.CResource.GetResource("DateStampComColorMagenta")))
            End With

            Return aryList

        End Function

#End Region

#Region " 文字サイズ指定 リストアイテム取得 "

        ''' <summary>文字サイズ指定 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList

            ' Four character sizes, Point8 to Point14, in ascending order.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Point8", Library.CResource.GetResource("DateStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", Library.CResource.GetResource("DateStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", Library.CResource.GetResource("DateStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", Library.CResource.GetResource("DateStampComCharacterSizePoint14")))
            End With

            Return aryList

        End Function

#End Region

#Region " 挿入位置 リストアイテム取得 "

        ''' <summary>挿入位置 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampPositionItemList() As ArrayList

            ' Nine positions in row order: the top row left to right, then the centre row, then
            ' the bottom row. Each value is the column word followed by the row word, as in
            ' "LeftTop".
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("LeftTop", Library.CResource.GetResource("DateStampComPositionLeftTop")))
                .Add(New CComboBoxListItem("CenterTop", Library.CResource.GetResource("DateStampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", Library.CResource.GetResource("DateStampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", Library.CResource.GetResource("DateStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", Library.CResource.GetResource("DateStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", Library.CResource.GetResource("DateStampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", Library.CResource.GetResource("DateStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", Library.CResource.GetResource("DateStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", Library.CResource.GetResource("DateStampComPositionRightBottom")))
            End With

            Return aryList

        End Function

#End Region

#Region " 水平方向 リストアイテム取得 "

        ''' <summary>水平方向 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList

            ' The no-direction choice is stored as CStr(False), that is "False", followed by Left
            ' and Right.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("DateStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", Library.CResource.GetResource("DateStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", Library.CResource.GetResource("DateStampComHorizontalDirectionRight")))
            End With

            Return aryList

        End Function

#End Region

#Region " 垂直方向 リストアイテム取得 "

        ''' <summary>垂直方向 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList

            ' As in the horizontal list, the first choice is stored as "False", followed by Top
            ' and Bottom.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("DateStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", Library.CResource.GetResource("DateStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", Library.CResource.GetResource("DateStampComHorizontalDirectionBottom")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ スタンプ 開始印字 リストアイテム取得 "

        ''' <summary>ページスタンプ スタンプ 開始印字 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampStartPrintItemList() As ArrayList

            ' A Boolean choice: "False" is paired with the PageStampStartPage label and "True"
            ' with PageStampStartChapter.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("PageStampStartPage")))
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("PageStampStartChapter")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプタイプ リストアイテム取得 "

        ''' <summary>ページスタンプタイプ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampTypeItemList() As ArrayList

            ' Page formats in the order Page1, Page4, Page2, Page5, Page3, the same interleaved
            ' order as the date stamp types, so items are matched by value rather than position.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Page1", Library.CResource.GetResource("PageStampComDatePage1")))
                .Add(New CComboBoxListItem("Page4", Library.CResource.GetResource("PageStampComDatePage4")))
                .Add(New CComboBoxListItem("Page2", Library.CResource.GetResource("PageStampComDatePage2")))
                .Add(New CComboBoxListItem("Page5", Library.CResource.GetResource("PageStampComDatePage5")))
                .Add(New CComboBoxListItem("Page3", Library.CResource.GetResource("PageStampComDatePage3")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ表紙スタンプ リストアイテム取得 "

        ''' <summary>ページスタンプ表紙スタンプ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampCoverItemList() As ArrayList

            ' Three cover-stamp choices: On, FrontOff and None.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("On", Library.CResource.GetResource("PageStampComStampCoverOn")))
                .Add(New CComboBoxListItem("FrontOff", Library.CResource.GetResource("PageStampComStampCoverFrontOff")))
                .Add(New CComboBoxListItem("None", Library.CResource.GetResource("PageStampComStampCoverNone")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ差し込みスタンプ リストアイテム取得 "

        ''' <summary>ページスタンプ差し込みスタンプ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampCopyInsertItemList() As ArrayList

            ' Three choices for inserted pages: On, Off and Skip.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("On", Library.CResource.GetResource("PageStampComStampCopyInsertOn")))
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("PageStampComStampCopyInsertOff")))
                .Add(New CComboBoxListItem("Skip", Library.CResource.GetResource("PageStampComStampCopyInsertSkip")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ色設定 リストアイテム取得 "

        ''' <summary>ページスタンプ色設定 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampComColorTypeItemList() As ArrayList

            ' The same seven colors in the same order as the date stamp color list, labelled from
            ' the PageStampCom resources.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("PageStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", Library.CResource.GetResource("PageStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", Library.CResource.GetResource("PageStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", Library.CResource.GetResource("PageStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", Library.CResource.GetResource("PageStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", Library.CResource.GetResource("PageStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", Library.CResource.GetResource("PageStampComColorMagenta")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ文字サイズ指定 リストアイテム取得 "

        ''' <summary>ページスタンプ文字サイズ指定 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList

            ' The same four point sizes as the date stamp list, with PageStampCom labels.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Point8", Library.CResource.GetResource("PageStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", Library.CResource.GetResource("PageStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", Library.CResource.GetResource("PageStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", Library.CResource.GetResource("PageStampComCharacterSizePoint14")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ挿入位置 リストアイテム取得 "

        ''' <summary>ページスタンプ挿入位置 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampPositionItemList() As ArrayList

            ' The same nine positions and order as GetDateStampPositionItemList, with PageStampCom
            ' labels.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("LeftTop", Library.CResource.GetResource("PageStampComPositionLeftTop")))
                .Add(New CComboBoxListItem("CenterTop", Library.CResource.GetResource("PageStampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", Library.CResource.GetResource("PageStampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", Library.CResource.GetResource("PageStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", Library.CResource.GetResource("PageStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", Library.CResource.GetResource("PageStampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", Library.CResource.GetResource("PageStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", Library.CResource.GetResource("PageStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", Library.CResource.GetResource("PageStampComPositionRightBottom")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ水平方向 リストアイテム取得 "

        ''' <summary>ページスタンプ水平方向 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList

            ' The first entry is stored as "False" for no horizontal direction, followed by Left
            ' and Right.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("PageStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", Library.CResource.GetResource("PageStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", Library.CResource.GetResource("PageStampComHorizontalDirectionRight")))
            End With

            Return aryList

        End Function

#End Region

#Region " ページスタンプ垂直方向 リストアイテム取得 "

        ''' <summary>ページスタンプ垂直方向 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList

            ' The first entry is stored as "False", followed by Top and Bottom, mirroring the date
            ' stamp vertical list.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("PageStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", Library.CResource.GetResource("PageStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", Library.CResource.GetResource("PageStampComHorizontalDirectionBottom")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプスタンプタイプ リストアイテム取得 "

        ''' <summary>スタンプタイプ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampTypeItemList(ByVal sPanelLanguage As String) As ArrayList

            ' Stamp1 to Stamp8 are always returned. Stamp9 to Stamp12 are appended only when
            ' sPanelLanguage is "JA", compared without regard to case. For example, "ja" gives 12
            ' entries and "en" gives 8.
            Dim aryList As New ArrayList
            Dim culture As System.Globalization.CultureInfo

            With aryList
                .Add(New CComboBoxListItem("Stamp1", Library.CResource.GetResource("StampComStampTypeStamp1")))
                .Add(New CComboBoxListItem("Stamp2", Library.CResource.GetResource("StampComStampTypeStamp2")))
                .Add(New CComboBoxListItem("Stamp3", Library.CResource.GetResource("StampComStampTypeStamp3")))
                .Add(New CComboBoxListItem("Stamp4", Library.CResource.GetResource("StampComStampTypeStamp4")))
                .Add(New CComboBoxListItem("Stamp5", Library.CResource.GetResource("StampComStampTypeStamp5")))
                .Add(New CComboBoxListItem("Stamp6", Library.CResource.GetResource("StampComStampTypeStamp6")))
                .Add(New CComboBoxListItem("Stamp7", Library.CResource.GetResource("StampComStampTypeStamp7")))
                .Add(New CComboBoxListItem("Stamp8", Library.CResource.GetResource("StampComStampTypeStamp8")))
            End With

            ' Nothing or an empty language returns the eight base stamps at once, before ToUpper
            ' could be called on a Nothing string.
            If sPanelLanguage Is Nothing OrElse sPanelLanguage = "" Then
                Return aryList
            End If

            culture = System.Globalization.CultureInfo.CurrentCulture
            ' ToUpper makes "ja", "Ja" and "JA" all match, while any other language code,
            ' including a longer tag that begins with "ja", keeps the list at eight entries.
            If sPanelLanguage.ToUpper().Equals("JA") = True Then
                With aryList
                    .Add(New CComboBoxListItem("Stamp9", Library.CResource.GetResource("StampComStampTypeStamp9")))
                    .Add(New CComboBoxListItem("Stamp10", Library.CResource.GetResource("StampComStampTypeStamp10")))
                    .Add(New CComboBoxListItem("Stamp11", Library.CResource.GetResource("StampComStampTypeStamp11")))
                    .Add(New CComboBoxListItem("Stamp12", Library.CResource.GetResource("StampComStampTypeStamp12")))
                End With
            End If

            Return aryList

        End Function

#End Region

#Region " スタンプ色設定 リストアイテム取得 "

        ''' <summary>スタンプ色設定 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampComColorTypeItemList() As ArrayList

            ' Seven colors in the same order as the other stamp color lists, labelled from the
            ' StampCom resources.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("StampComColorBlack")))
                .Add(New CComboBoxListItem("Red", Library.CResource.GetResource("StampComColorRed")))
                .Add(New CComboBoxListItem("Blue", Library.CResource.GetResource("StampComColorBlue")))
                .Add(New CComboBoxListItem("Green", Library.CResource.GetResource("StampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", Library.CResource.GetResource("StampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", Library.CResource.GetResource("StampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", Library.CResource.GetResource("StampComColorMagenta")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ初頁のみ リストアイテム取得 "

        ''' <summary>スタンプ初頁のみ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampOnly1stPageItemList() As ArrayList

            ' "False" and "True" from CStr, with False first, as in the date stamp first-page
            ' list.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("StampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("StampOnly1stPage_True")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ文字サイズ指定 リストアイテム取得 "

        ''' <summary>スタンプ文字サイズ指定 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampCharacterSizeItemList() As ArrayList

            ' Only two sizes, Large and Small, unlike the point sizes offered for date and page
            ' stamps.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Large", Library.CResource.GetResource("StampComCharacterSizeLarge")))
                .Add(New CComboBoxListItem("Small", Library.CResource.GetResource("StampComCharacterSizeSmall")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ挿入位置 リストアイテム取得 "

        ''' <summary>スタンプ挿入位置 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampPositionItemList() As ArrayList

            ' Nine positions in the same row-by-row order as the date and page stamp position
            ' lists.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("LeftTop", Library.CResource.GetResource("StampComPositionLeftTop")))
                .Add(New CComboBoxListItem("CenterTop", Library.CResource.GetResource("StampComPositionCenterTop")))
                .Add(New CComboBoxListItem("RightTop", Library.CResource.GetResource("StampComPositionRightTop")))
                .Add(New CComboBoxListItem("LeftCenter", Library.CResource.GetResource("StampComPositionLeftCenter")))
                .Add(New CComboBoxListItem("CenterCenter", Library.CResource.GetResource("StampComPositionCenterCenter")))
                .Add(New CComboBoxListItem("RightCenter", Library.CResource.GetResource("StampComPositionRightCenter")))
                .Add(New CComboBoxListItem("LeftBottom", Library.CResource.GetResource("StampComPositionLeftBottom")))
                .Add(New CComboBoxListItem("CenterBottom", Library.CResource.GetResource("StampComPositionCenterBottom")))
                .Add(New CComboBoxListItem("RightBottom", Library.CResource.GetResource("StampComPositionRightBottom")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ水平方向 リストアイテム取得 "

        ''' <summary>スタンプ水平方向 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList

            ' The first entry is stored as "False" for no horizontal direction, followed by Left
            ' and Right.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("StampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", Library.CResource.GetResource("StampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", Library.CResource.GetResource("StampComHorizontalDirectionRight")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ垂直方向 リストアイテム取得 "

        ''' <summary>スタンプ垂直方向 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampVerticalDirectionItemList() As ArrayList

            ' The first entry is stored as "False", followed by Top and Bottom.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("StampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", Library.CResource.GetResource("StampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", Library.CResource.GetResource("StampComHorizontalDirectionBottom")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ設定方式選択 リストアイテム取得 "

        ''' <summary>スタンプ設定方式選択 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList

            ' FixedStamp is always present, and UserStamp is added only when IsEntriedUserStamp is
            ' True; ChkEntryUserStamp is a method that can supply that flag. The list therefore
            ' has one or two entries, with FixedStamp always at index 0.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("FixedStamp", Library.CResource.GetResource("StampTypeSelectFixedStamp")))
                If IsEntriedUserStamp Then
                    .Add(New CComboBoxListItem("UserStamp", Library.CResource.GetResource("StampTypeSelectUserStamp")))
                End If
            End With

            Return aryList

        End Function

#End Region

#Region " 登録スタンプリストアイテム取得 "

        ''' <summary>登録スタンプ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV345.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList

            ' One item is built per registered stamp file whose Entry string equals "true"
            ' ignoring case; other entries are skipped, and an empty RegistFileStampList gives an
            ' empty list. The value is the DownloadFileID, and the label joins that ID to the name
            ' with " | ". A file with ID "3" named "Logo" thus shows as "3 | Logo" with value "3".
            Dim aryList As New ArrayList

            Dim i As Integer
            With aryList
                For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                    ' CStr(True).ToLower is "true", so Entry values "True" and "TRUE" both pass.
                    ' Because this is a string compare, a non-Boolean Entry is simply skipped
                    ' here, whereas the CBool in ChkEntryUserStamp would throw on it.
                    If objFileListStamp.RegistFileStampList.Item(i).Entry.ToLower = CStr(True).ToLower Then
                        Dim strName As String = objFileListStamp.RegistFileStampList.Item(i).DownloadFileID + " | " + objFileListStamp.RegistFileStampList.Item(i).Name
                        .Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList.Item(i).DownloadFileID, strName))
                    End If
                Next
            End With

            Return aryList

        End Function

#End Region

#Region " 特殊原稿 リストアイテム取得 "

        ''' <summary>特殊原稿 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey) As ArrayList

            ' Three fixed choices: MixedOrigin, ZFold and LongOrigin, in that order.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("MixedOrigin", Library.CResource.GetResource("SpacialOrigin_MixedOrigin")))
                .Add(New CComboBoxListItem("ZFold", Library.CResource.GetResource("SpacialOrigin_Zfold")))
                .Add(New CComboBoxListItem("LongOrigin", Library.CResource.GetResource("SpacialOrigin_LongOrigin")))
            End With

            Return aryList

        End Function

#End Region

#Region " 解像度_Mosel リストアイテム取得 "

        ''' <summary>解像度_Mosel リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                                        ) As ArrayList

            ' The four square DPI values of the scan list plus Dpi200x100 at the end, all labelled
            ' from the _Mosel resources.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Dpi200x200", Library.CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem("Dpi300x300", Library.CResource.GetResource("ScanType_Dpi_300_300_Mosel")))
                .Add(New CComboBoxListItem("Dpi400x400", Library.CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                .Add(New CComboBoxListItem("Dpi600x600", Library.CResource.GetResource("ScanType_Dpi_600_600_Mosel")))

                .Add(New CComboBoxListItem("Dpi200x100", Library.CResource.GetResource("ScanType_Dpi_200_100_Mosel")))
            End With

            Return aryList

        End Function

#End Region

#Region " 原稿画質 リストアイテム取得_Mosel "

        ''' <summary>原稿画質 リストアイテム取得_Mosel</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                                        ) As ArrayList

            ' Always the four basic image types, the same four that GetOriginalImageItemList gives
            ' a non-Scan key.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("Text", Library.CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem("TextPhoto", Library.CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem("Photo", Library.CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem("LowContrastOriginal", Library.CResource.GetResource("OriginalImage_LowContrastOriginal")))
            End With

            Return aryList

        End Function

#End Region

#Region " 自動カラー選択時動作 リストアイテム取得_Mosel "

        ''' <summary>自動カラー選択時動作 リストアイテム取得_Mosel</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey _
                                                        ) As ArrayList

            ' Always all three color modes, including Black, which GetAutoColorItemList offers
            ' only to Scan keys.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("FullColor", Library.CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", Library.CResource.GetResource("Color_Grayscale")))
                .Add(New CComboBoxListItem("Black", Library.CResource.GetResource("Color_Black")))

            End With

            Return aryList

        End Function

#End Region

#Region " ファイル形式 リストアイテム取得_Mosel "

        ''' <summary>ファイル形式 リストアイテム取得</summary>
        ''' <param name="objProgramKey">プログラムキー</param>
        ''' <param name="isCompactXPS">Compact XPS設定フラグ</param>
        ''' <param name="IsHdd">MFP 搭載HDDフラグ</param>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean, ByVal IsHdd As Boolean) As ArrayList

            ' Both Select branches add the same entries, so the result depends only on IsHdd: Pdf
            ' and Tiff always, with Xps appended when IsHdd is True, giving two or three entries.
            Dim aryList As New ArrayList

            With aryList


                Select Case objProgramKey.WhatIsMySendMode
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax, DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax
                        '==================== 実処理部 ====================
                        .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff")))
                        '==================== 追記 ====================
                        If IsHdd = True Then
                            .Add(New CComboBoxListItem("Xps", Library.CResource.GetResource("ScanFaxType_Xps")))
                        End If

                    Case Else
                        '==================== 実処理部 ====================
                        .Add(New CComboBoxListItem("Pdf", Library.CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("Tiff", Library.CResource.GetResource("FaxIfaxType_Tiff")))
                        '==================== 追記 ====================
                        If IsHdd = True Then
                            .Add(New CComboBoxListItem("Xps", Library.CResource.GetResource("ScanFaxType_Xps")))
                        End If
                End Select

            End With

            Return aryList

        End Function

#End Region

#Region " PDF統合タイプ設定 リストアイテム取得 "

        ''' <summary>PDF統合タイプ設定 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPdfMergeTypeItemList() As ArrayList

            ' Two merge types, Image then Character.
            Dim aryList As New ArrayList

            With aryList

                .Add(New CComboBoxListItem("Image", Library.CResource.GetResource("PdfMergeType_Image")))
                .Add(New CComboBoxListItem("Character", Library.CResource.GetResource("PdfMergeType_Character")))

            End With

            Return aryList

        End Function

#End Region

#Region " 用紙サイズ リストアイテム取得 "

        ''' <summary>用紙サイズ リストアイテム取得</summary>
        ''' <param name="objDeviceInfo">デバイス情報</param>
        ''' <param name="objProgramKey">プログラムキー</param>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV345.CDevice, _
                                                    ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey) As ArrayList

            ' Fourteen fixed sizes come first. After them comes at most one size chosen by the
            ' device's WhatIsMyFoolsCap, where None adds nothing. Last come extra sizes by market
            ' area: three each for Japan and North America, four for Europe, and none for any
            ' other area. A Japan device with Fls2 therefore yields 14 + 1 + 3 = 18 items, with
            ' Fls2 at index 14.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("SizeCode_A3")))
                .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("SizeCode_B4")))
                .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("SizeCode_A4")))
                .Add(New CComboBoxListItem("B5", Library.CResource.GetResource("SizeCode_B5")))
                .Add(New CComboBoxListItem("A5", Library.CResource.GetResource("SizeCode_A5")))
                .Add(New CComboBoxListItem("B6", Library.CResource.GetResource("SizeCode_B6")))
                .Add(New CComboBoxListItem("A6", Library.CResource.GetResource("SizeCode_A6")))
                .Add(New CComboBoxListItem("In11x17", Library.CResource.GetResource("SizeCode_In11x17")))
                .Add(New CComboBoxListItem("In8_1_2x14", Library.CResource.GetResource("SizeCode_In8_1_2x14")))
                .Add(New CComboBoxListItem("In8_1_2x11", Library.CResource.GetResource("SizeCode_In8_1_2x11")))
                .Add(New CComboBoxListItem("In7_1_4x10_1_2", Library.CResource.GetResource("SizeCode_In7_1_4x10_1_2")))
                .Add(New CComboBoxListItem("In5_1_2x8_1_2", Library.CResource.GetResource("SizeCode_In5_1_2x8_1_2")))
                .Add(New CComboBoxListItem("8K_3", Library.CResource.GetResource("SizeCode_8K_3")))
                .Add(New CComboBoxListItem("16K_3", Library.CResource.GetResource("SizeCode_16K_3")))

                ' Fls1 to Fls6 are separate cases of one Select, so each device contributes at
                ' most one of them.
                Select Case objDeviceInfo.WhatIsMyFoolsCap()
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.Fls1
                        .Add(New CComboBoxListItem("Fls1", Library.CResource.GetResource("SizeCode_Fls1")))
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.Fls2
                        .Add(New CComboBoxListItem("Fls2", Library.CResource.GetResource("SizeCode_Fls2")))
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.Fls3
                        .Add(New CComboBoxListItem("Fls3", Library.CResource.GetResource("SizeCode_Fls3")))
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.Fls4
                        .Add(New CComboBoxListItem("Fls4", Library.CResource.GetResource("SizeCode_Fls4")))
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.Fls5
                        .Add(New CComboBoxListItem("Fls5", Library.CResource.GetResource("SizeCode_Fls5")))
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.Fls6
                        .Add(New CComboBoxListItem("Fls6", Library.CResource.GetResource("SizeCode_Fls6")))
                    Case DataObjectV345.Device.Common.CEnumDefine.FoolsCapType.None
                End Select

                ' The market-area sizes come after the Fls entry, so their indices shift by one
                ' depending on whether the device has an Fls size.
                Select Case objDeviceInfo.WhatIsMyMarketArea()
                    Case DataObjectV345.Device.Common.CEnumDefine.MarketAreaType.Japan
                        .Add(New CComboBoxListItem("JapanesePostCard", Library.CResource.GetResource("SizeCode_JapanesePostCard")))
                        .Add(New CComboBoxListItem("PhotoE", Library.CResource.GetResource("SizeCode_PhotoE")))
                        .Add(New CComboBoxListItem("PhotoL", Library.CResource.GetResource("SizeCode_PhotoL")))
                    Case DataObjectV345.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", Library.CResource.GetResource("SizeCode_In4x6")))
                        .Add(New CComboBoxListItem("In3x5", Library.CResource.GetResource("SizeCode_In3x5")))
                        .Add(New CComboBoxListItem("In225x325", Library.CResource.GetResource("SizeCode_In225x325")))
                    Case DataObjectV345.Device.Common.CEnumDefine.MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", Library.CResource.GetResource("SizeCode_PostCard4x6")))
                        .Add(New CComboBoxListItem("9x13", Library.CResource.GetResource("SizeCode_9x13")))
                        .Add(New CComboBoxListItem("10x15", Library.CResource.GetResource("SizeCode_10x15")))
                        .Add(New CComboBoxListItem("13x18", Library.CResource.GetResource("SizeCode_13x18")))
                End Select
            End With

            Return aryList

        End Function

#End Region

#Region " リストカラム生成 "

        ''' <summary>リストカラム生成</summary>
        ''' <returns>リストカラムコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            ' Builds the five list-view columns in SUBITEM order, passing each SUBITEM constant
            ' from the top of the class as the first argument, so changing a constant changes that
            ' column's index. The first four columns are given widths of 65, 40, 150 and 55, and
            ' the address column is given -2.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status"), 65, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No"), 40, System.Windows.Forms.HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_ProgramKeyName"), 150, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SEND_MODE, Library.CResource.GetResource("ListColumn_SendMode"), 55, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address"), -2, System.Windows.Forms.HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection

        End Function

        ''' <summary>リストカラム再設定</summary>
        ''' <param name="objListColumnCollection">リストカラムコレクション</param>
        ''' <param name="lstView">対象リストビュー</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As System.Windows.Forms.ListView)

            ' ListView.Clear removes all items as well as all columns, so any rows have to be
            ' added again after this call. The columns are then re-added in the collection's order
            ' through each CListColumn's AddColumn.
            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

#End Region

#Region " デフォルト値設定 "

        ''' <summary>コレクションのデフォルト値設定</summary>
        ''' <param name="objProgramKeyCollection">対象プログラムキーコレクション</param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection)

            ' Normalises every key in the collection. Keys for which IsExist is False get the full
            ' scan and fax defaults. Existing keys keep their settings, except that an empty or
            ' zero original-size dimension becomes "30" and an empty or zero zoom factor becomes
            ' "1". The port fixes at the end of the loop apply to all keys.
            For Each objProgramKey As DataObjectV345.Device.Address.CProgramKey In objProgramKeyCollection
                If objProgramKey.IsExist() = False Then
                    Call SetDefaultValue_ScanFax(objProgramKey)
                Else
                    ' The empty check comes before CDbl because CDbl("") throws; any other
                    ' non-numeric text still reaches CDbl and throws. "0" and "0.0" both compare
                    ' equal to zero and are replaced by "30", while "25" is kept.
                    With objProgramKey.ScanConfiguration.OriginalSize.Dimension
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
                    ' The zoom factors follow the same rule with "1" as the replacement, so a
                    ' blank or zero X or Y scale becomes 1.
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

                ' This applies to every key, whatever its send mode: an FTP port of exactly "0"
                ' becomes "21", the standard FTP port. An empty string or "00" does not match and
                ' is left as it is.
                With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    If .PortNo = "0" Then
                        .PortNo = "21"
                    End If
                End With

                ' In the same way, a WebDAV port of exactly "0" becomes "80", the standard HTTP
                ' port.
                With objProgramKey.SendConfiguration.AddressInfo.WebDavMode
                    If .PortNo = "0" Then
                        .PortNo = "80"
                    End If
                End With
            Next

        End Sub

        ''' <summary>デフォルト値設定</summary>
        ''' <param name="objProgramKey">対象プログラムキー</param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefault(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey)

            ' Resets a key to defaults while keeping four values: its name, send group, send mode
            ' and network-fax model. These are read first, SetDefault(False) wipes the key, and
            ' they are written back. DeleteProgramKey clears Name before calling this, so a
            ' deleted key keeps an empty name but its send group and mode.
            Dim strName As String = objProgramKey.Name
            Dim strSendGroup As String = objProgramKey.SendConfiguration.SendGroup
            Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode
            Dim strModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

            With objProgramKey
                ' SetDefault(False) runs only after all four values have been copied into locals;
                ' reading them afterwards would return the reset values.
                .SetDefault(False)
                .Name = strName
                With .SendConfiguration
                    .SendGroup = strSendGroup
                    .AddressInfo.SendMode = strSendMode
                End With
                .FaxConfiguration.NetworkFaxMode.Model = strModel
            End With

            ' The scan/fax defaults run after the restore, so the key they inspect already has its
            ' saved send group, send mode and model back. The licence defaults are applied last.
            Call SetDefaultValue_ScanFax(objProgramKey)
            Call SetDefaultValue_Reffer(objProgramKey)

        End Sub

        ''' <summary>参照ライセンス デフォルト値設定</summary>
        ''' <param name="objProgramKey">対象プログラムキー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey)

            ' Delegates to the ReferLicence object's own SetDefault; no values are chosen here.
            objProgramKey.ReferLicence.SetDefault()

        End Sub

        ''' <summary>スキャン・ファクス設定 デフォルト値設定</summary>
        ''' <param name="objProgramKey">対象プログラムキー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey)

            ' A fresh CProgramKey is filled as a template, and a Copy of its ScanConfiguration is
            ' then assigned to the target. Every scan setting on the target is therefore replaced,
            ' not just the ones set here, and fields not set below take the new object's initial
            ' values. For SIP and IP-address fax keys whose target model is not Color, the
            ' template's ColorInfo is also copied into the target's JobCommonConfiguration.
            Dim objDefaultProgramKey As New DataObjectV345.Device.Address.CProgramKey

            With objDefaultProgramKey
                ' Fax, Ifax, SipFax and IPAddressFax keys get TextPhoto as their original image
                ' type; every other send mode gets Text.
                Select Case objProgramKey.WhatIsMySendMode()
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax _
                    , DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax _
                    , DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax _
                    , DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        .ScanConfiguration.OriginalImage.Type = "TextPhoto"
                    Case Else
                        .ScanConfiguration.OriginalImage.Type = "Text"
                End Select

                ' The output page mode, the 30 by 30 original size and frame erase are the same
                ' for every send mode. The "30" matches what SettingDefaultCollection puts into a
                ' blank or zero dimension.
                .ScanConfiguration.OutputPageMode = "AllPage"
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                .ScanConfiguration.OriginalErase.IsFrameErase = True

                ' FileFormat ends as "Pdf" on every path; the send mode and model decide only
                ' whether the color settings are changed as well.
                Select Case objProgramKey.WhatIsMySendMode()
                    Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax _
                    , DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        Select Case objProgramKey.WhatIsMyTargetModel()
                            Case DataObjectV345.Device.Common.CEnumDefine.TargetModelType.Color
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                .ScanConfiguration.FileFormat = "Pdf"
                                ' For a non-Color model on SIP or IP-address fax, auto color is
                                ' turned off and the mode forced to Black. This is the only case
                                ' in which the target's ColorInfo changes. An IPAddressFax key on
                                ' a Monochrome model thus ends with TextPhoto, Pdf, IsAutoInfo
                                ' False and mode Black.
                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy()
                        End Select
                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select

                ' The ScanConfiguration assignment comes last, after every template field has been
                ' set, so the target receives the completed configuration.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy()
            End With

        End Sub

#End Region

#Region " プログラムキー 削除 "

        ''' <summary>プログラムキー 削除</summary>
        ''' <param name="objProgramKey">対象プログラムキー</param>
        ''' <remarks></remarks>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey)

            ' Marks a key deleted through its EditFlag and resets its contents. Registered or
            ' Modified keys become Deleted. Appended keys and keys flagged OnError or
            ' OnErrorDuplicate become NotRegistered. Any other flag, such as NotRegistered or
            ' Deleted, is left as it is.
            With objProgramKey
                Select Case .EditFlag
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered _
                    , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError _
                    , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' Name is cleared before SettingDefault because SettingDefault saves and restores
                ' the name; clearing it afterwards would be needed otherwise, and here the
                ' restored name is already empty.
                .Name = ""
                Call SettingDefault(objProgramKey)
            End With

        End Sub

#End Region

#Region " 圧縮方式 リストアイテム取得 "

        ''' <summary>圧縮方式 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetCompressionItemList() As ArrayList

            ' Three compression choices in the order MMR, MR, MH.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("MMR", Library.CResource.GetResource("Ifax_Resolution_Mmr")))
                .Add(New CComboBoxListItem("MR", Library.CResource.GetResource("Ifax_Resolution_Mr")))
                .Add(New CComboBoxListItem("MH", Library.CResource.GetResource("Ifax_Resolution_Mh")))
            End With

            Return aryList

        End Function

#End Region

#Region " 用紙サイズ リストアイテム取得 (Ifax) "

        ''' <summary>用紙サイズ リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPaperSizeItemList() As ArrayList

            ' Parameterless overload: always the values A3, B4 and A4 with their A/B labels,
            ' whatever the device.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("Ifax_Paper_A3")))
                .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("Ifax_Paper_B4")))
                .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("Ifax_Paper_A4")))
            End With

            Return aryList

        End Function

        ''' <summary>用紙サイズ リストアイテム取得</summary>
        ''' <param name="objDeviceInfo">デバイス情報</param>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV345.CDevice) As ArrayList

            ' The stored values stay A3, B4 and A4 in every market, and only the labels change: a
            ' North America device shows Ledger, Legal and Letter for the same values. Every other
            ' market area gets the A/B labels.
            Dim aryList As New ArrayList

            With aryList
                Select Case objDeviceInfo.WhatIsMyMarketArea()
                    Case DataObjectV345.Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("Ifax_Paper_Ledger")))
                        .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("Ifax_Paper_Legal")))
                        .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("Ifax_Paper_Letter")))
                    Case Else
                        .Add(New CComboBoxListItem("A3", Library.CResource.GetResource("Ifax_Paper_A3")))
                        .Add(New CComboBoxListItem("B4", Library.CResource.GetResource("Ifax_Paper_B4")))
                        .Add(New CComboBoxListItem("A4", Library.CResource.GetResource("Ifax_Paper_A4")))
                End Select
            End With

            Return aryList

        End Function

#End Region

#Region " 解像度 リストアイテム取得 (Ifax) "

        ''' <summary>解像度 リストアイテム取得</summary>
        ''' <returns>リストアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResolutionItemList() As ArrayList

            ' Four resolutions from highest to lowest, stored as "600_600", "400_400", "200_200"
            ' and "200_100". This parameterless overload differs from the key-based
            ' GetResolutionItemList, whose values use the "Dpi" form.
            Dim aryList As New ArrayList

            With aryList
                .Add(New CComboBoxListItem("600_600", Library.CResource.GetResource("Ifax_Compression_600_600")))
                .Add(New CComboBoxListItem("400_400", Library.CResource.GetResource("Ifax_Compression_400_400")))
                .Add(New CComboBoxListItem("200_200", Library.CResource.GetResource("Ifax_Compression_200_200")))
                .Add(New CComboBoxListItem("200_100", Library.CResource.GetResource("Ifax_Compression_200_100")))
            End With

            Return aryList

        End Function

#End Region

#Region " スタンプ登録有無判定 "

        ''' <summary>ユーザースタンプ登録有無判定</summary>
        ''' <param name="objFileListStamp">スタンプファイルリスト</param>
        ''' <returns>登録有無(TRUE:登録有 FALSE:登録無)</returns>
        ''' <remarks></remarks>
        Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As DataObjectV345.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            ' Returns True when any registered stamp's Entry converts to True, and False for an
            ' empty list. Because OrElse short-circuits, once one entry is True the later Entry
            ' strings are no longer passed to CBool. Until then, CBool has to convert each Entry;
            ' a string that is neither a Boolean word nor a number throws InvalidCastException.
            Dim blnResult As Boolean = False

            For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
                blnResult = blnResult OrElse CBool(objFileListStamp.RegistFileStampList.Item(i).Entry)
            Next

            Return blnResult

        End Function

        ''' <summary>ヘッダー・フッタースタンプ有効有無判定</summary>
        ''' <param name="objHeaderFooterStamp">ヘッダー・フッター情報</param>
        ''' <returns>有効有無(TRUE:有効有 FALSE:有効無)</returns>
        ''' <remarks></remarks>
        Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As DataObjectV345.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            ' True when any header/footer stamp has Enable exactly "On"; the compare is
            ' case-sensitive, so "on" does not count, and an empty list gives False.
            Dim blnResult As Boolean = False

            For i As Integer = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                ' The compare is written before blnResult in the OrElse, so every entry is still
                ' compared after a match; the result is the same as stopping early.
                blnResult = (objHeaderFooterStamp.HeaderFooterStampList.Item(i).Enable = "On") OrElse blnResult
            Next

            Return blnResult

        End Function

#End Region

#Region " 貼り付け可能データ取得 "

        ''' <summary>貼り付け可能データ取得</summary>
        ''' <param name="objClipProgramKeyCollection">コピー元プログラムキーコレクション</param>
        ''' <param name="objMyDeviceInfo">貼り付け先デバイス情報</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        ''' <returns>貼り付け可能プログラムキーコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection, _
                                                  ByVal objMyDeviceInfo As DataObjectV345.CDevice, _
                                                  ByVal objParameterInfo As GUI.CParameterInfo) As DataObjectV345.Device.Address.CProgramKeyCollection

            ' Returns a new collection holding copies of the clipboard keys that the target device
            ' can accept. Ifax, SipFax, IPAddressFax and WebDav keys are kept only if the
            ' parameter info reports support for that function on objMyDeviceInfo. Keys of every
            ' other send mode, Box included, are kept without a check. Rejected keys are simply
            ' left out, so the result can be shorter than the input, and the kept keys stay in
            ' their original order.
            Dim objPasteProgramKeyCollection As New DataObjectV345.Device.Address.CProgramKeyCollection
            Dim objPasteProgramKey As DataObjectV345.Device.Address.CProgramKey

            For Each objClipProgramKey As DataObjectV345.Device.Address.CProgramKey In objClipProgramKeyCollection
                ' Reset on each pass so that a key rejected by its support check is not added
                ' through the copy made for the previous key.
                objPasteProgramKey = Nothing
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Select Case objClipProgramKey.WhatIsMySendMode()
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objPasteProgramKey = objClipProgramKey.Copy()
                            End If
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objPasteProgramKey = objClipProgramKey.Copy()
                            End If
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objPasteProgramKey = objClipProgramKey.Copy()
                            End If
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.WebDav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objPasteProgramKey = objClipProgramKey.Copy()
                            End If
                        ' Every send mode not listed above is copied without a support check.
                        Case Else
                            objPasteProgramKey = objClipProgramKey.Copy()
                    End Select

                    If objPasteProgramKey IsNot Nothing Then
                        ' The collection receives Copy() of the key already copied in the Select,
                        ' not the clipboard object itself.
                        objPasteProgramKeyCollection.Add(objPasteProgramKey.Copy())
                    End If
                End With
            Next

            Return objPasteProgramKeyCollection

        End Function

#End Region

#Region " 送信グループ列挙体 "

        ''' <summary>送信グループ</summary>
        Public Enum SendGroupType As Integer
            ''' <summary>
            ''' A nested SendGroupType with All = 0, Scan = 1 and Fax = 2. The list methods in this
            ''' class compare against CEnumDefine.SendGroupType from the data objects instead, so
            ''' the two are separate types even though the member names match.
            ''' </summary>
            All = 0
            Scan = 1
            Fax = 2
        End Enum

#End Region

    End Class

#End Region

End Namespace
