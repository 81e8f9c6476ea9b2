#Region " Imports "

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports BizParameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports BizAddress = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports BizCommon = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common


#End Region

Namespace Utility
    ''' <summary>
    ''' Every member is Shared and the class keeps no instance state of its own; the only shared
    ''' state it touches is the Define.Validater fields written by Validator.
    ''' </summary>
    Public Class CProgramKey

#Region "Private Const"

        ''' <summary>
        ''' This nested SendGroupType is its own type, separate from
        ''' BizCommon.CEnumDefine.SendGroupType, which every send-group comparison in this class
        ''' uses; values of the two cannot be compared directly.
        ''' </summary>
        Public Enum SendGroupType
            All
            Scan
            Fax
        End Enum


#End Region

#Region "Public Const"

        ' List項目定数
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' These indexes become the first argument of each CListColumn in CreateListColumns, so
        ''' each value fixes which subitem slot a column is bound to; they run 0 to 4 without gaps
        ''' and must stay unique.
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4


#End Region

#Region "Shared Sub"


        ''' <summary>
        ''' Runs checks in a fixed order and stops at the first one that sets strErrorResource: the
        ''' generic validator run, the color-model scan check, the send-mode-specific check (Box or
        ''' None), and then the S/MIME certificate expiry check for Email keys. It returns True only
        ''' when strErrorResource is still empty at the end. Besides the resource key, several
        ''' branches overwrite the shared Define.Validater.ErrorItem_ABBR and ErrorStatus, so those
        ''' fields describe the last branch that set them, not necessarily the first failure.
        ''' Passing False for blnDoSendTypeNoneCheck turns off both the color check and the
        ''' None-mode check, which is what ImportDataValidator does.
        ''' </summary>
        Public Shared Function Validator( _
            ByVal objProgramKey As BizAddress.CProgramKey, _
            ByRef strErrorResource As String, _
            ByVal strUseBoxID As String, _
            ByVal blnDoSendTypeNoneCheck As Boolean, _
            ByVal devDate As String) As Boolean

            ' The ByRef result is cleared before any check runs, so a caller that reuses one
            ' variable across many calls never sees an earlier key's error; every later "is it
            ' still empty" test depends on this reset.
            strErrorResource = ""

            Dim objErrorItem As Define.ErrorListItem

            If (strErrorResource = "") Then

                ' The shared validator is pointed at the abbreviation-number item with a Necessary
                ' status before Execute runs, because Execute is called with only the key and
                ' takes its other inputs from these shared fields.
                Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.AbbrNo
                Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.Necessary

                ' When Execute fails, only the first entry of ErrorLists is turned into a resource
                ' key through CValidateError.ToResource, using that entry's status and format
                ' pattern; any further entries are not reported.
                If Not Define.Validater.Execute(objProgramKey) Then
                    objErrorItem = CType(Define.Validater.ErrorLists(0), Define.ErrorListItem)
                    strErrorResource = CValidateError.ToResource( _
                                           objErrorItem.ErrorStatus, objErrorItem.ErrorFormatPatternValue)
                End If

                ' A generic validation failure returns at once, so none of the send-mode checks
                ' below can replace its resource key.
                If strErrorResource <> "" Then
                    Return False
                End If
            End If

            ' With the flag set, a key whose target model is Color but whose scan setting is not
            ' enabled fails with Error_ModelTypeColor and returns at once; the shared fields are
            ' aimed at the send-mode item so the screen can point there.
            If blnDoSendTypeNoneCheck Then
                If objProgramKey.WhatIsMyTargetModel() = BizCommon.CEnumDefine.TargetModelType.Color Then
                    If Not objProgramKey.IsEnableScanSetting Then
                        Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_ModelTypeColor"

                        Return False
                    End If
                End If
            End If


            ' Only Box and None have checks in this Select; every other send mode falls through
            ' with strErrorResource unchanged, and Email is handled separately afterwards.
            Select Case objProgramKey.WhatIsMySendMode()

                Case BizCommon.CEnumDefine.SendModeType.Box
                    ' The box check runs only when a box-use flag is supplied. CBool turns it into
                    ' a Boolean, so it must be "True", "False" or numeric text; other text raises
                    ' InvalidCastException to the caller. strErrorResource is passed along so the
                    ' box check can report through it, and the Email block below runs only if it
                    ' is still empty afterwards.
                    If strUseBoxID <> "" Then
                        CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, _
                                                         strErrorResource, CBool(strUseBoxID))
                    End If

                Case BizCommon.CEnumDefine.SendModeType.None
                    ' A None send mode fails only when both communication and scan settings are
                    ' disabled. No early return is needed here: the result is non-empty, and the
                    ' Email block is skipped anyway because the mode is None.
                    If blnDoSendTypeNoneCheck Then
                        '' 起動時ではない場合
                        If objProgramKey.IsEnableCommunicationSetting = False And _
                           objProgramKey.IsEnableScanSetting = False Then
                            '' エラーメッセージ
                            Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                            strErrorResource = "Error_NoneSendMode"
                        End If
                    End If

            End Select

            '' Emailの場合
            If strErrorResource = "" Then
                If objProgramKey.WhatIsMySendMode() = BizCommon.CEnumDefine.SendModeType.Email Then
                    ' The certificate check applies only to Email keys whose AddressInfo has
                    ' SmimeData set to the literal "Exist"; any other value, including an empty
                    ' string, skips it and the key passes.
                    Dim objAddressInfo As BizParameter.CAddressInfo = objProgramKey.SendConfiguration.AddressInfo

                    '' 証明書関連のデータ保持有？
                    If objAddressInfo.SmimeData = "Exist" Then

                        '' １．X.509公開鍵証明書の取得
                        Dim objX509 As New System.Security.Cryptography.X509Certificates.X509Certificate( _
                                                                        objAddressInfo.SmimeSetting.CertData)
                        ' The certificate's expiry string and devDate are both parsed with CDate
                        ' in the current culture, so devDate must be a date text CDate accepts; a
                        ' parse failure is not caught here, since Finally only drops the
                        ' reference. If the certificate expired even one day before devDate, the
                        ' key fails with Error_SMime_File. The certificate is built before the
                        ' Try, so a failure while loading CertData also reaches the caller.
                        Try
                            '' ２．機器の現在時刻と比較
                            '' 機器時間よりも過去ならNG
                            If CDate(objX509.GetExpirationDateString) < CDate(devDate) Then
                                Define.Validater.ErrorItem_ABBR = Define.Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                Define.Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.FormatPattern
                                strErrorResource = "Error_SMime_File"

                            End If
                        Finally
                            ' This only clears the local reference; the certificate object is not
                            ' disposed here.
                            objX509 = Nothing
                        End Try

                    End If

                End If


            End If


            ' The Boolean result depends only on whether some branch set a resource key; it does
            ' not depend on the shared Validater fields.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' Validates every key of an imported collection for which IsEntry returns True, with the
        ''' color and None-mode checks turned off (the False argument), and sets EditFlag to OnError
        ''' on each key that fails. Keys that pass keep the EditFlag they already had, so earlier
        ''' OnError marks are not cleared here. Keys that are not entries are skipped, and the
        ''' individual resource keys are thrown away, so callers see failures only through EditFlag.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As BizAddress.CProgramKeyCollection, _
                                               ByVal sUseBoxID As String, ByVal devDate As String)
            ' One ByRef target is shared by every Validator call in the loop; Validator clears it
            ' at the start of each call, so the leftover text does not matter.
            Dim ErrorStatus As String = ""

            For Each SpProgramKey As BizAddress.CProgramKey In objProgramKeyCollection
                If (SpProgramKey.IsEntry()) Then
                    If Not Validator(SpProgramKey, ErrorStatus, sUseBoxID, False, devDate) Then
                        SpProgramKey.EditFlag = BizCommon.CEnumDefine.EEditFlag.OnError
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Counts as entries the keys whose EditFlag is Registered, Appended or Modified; every
        ''' other flag, including OnError and Deleted, falls into the empty count. Example: 100 keys
        ''' with 30 Registered, 5 Appended, 2 Modified and 3 OnError give intEntryCount 37 and
        ''' intEmptyCount 100 - 37 = 63. All three outputs are ByRef and are zeroed first, so their
        ''' values on entry have no effect.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As BizAddress.CProgramKeyCollection, _
                                    ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each SpProgramKey As BizAddress.CProgramKey In objProgramKeyCollection
                Select Case SpProgramKey.EditFlag
                    Case BizCommon.CEnumDefine.EEditFlag.Registered, _
                         BizCommon.CEnumDefine.EEditFlag.Appended, _
                         BizCommon.CEnumDefine.EEditFlag.Modified
                        intEntryCount = intEntryCount + 1
                End Select
            Next

            ' Empty is computed from the total instead of being counted, so entry and empty always
            ' add up to the collection's Count.
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount

        End Sub




        ''' <summary>
        ''' Appends the send-mode names in a fixed order; "Box" is added only when the parameter
        ''' info reports box support for the device, and a blank entry always comes last. Starting
        ''' from Nothing, the array ends with 13 elements when Box is supported and 12 when it is
        ''' not. An array passed in that is not Nothing is extended, not replaced, so calling twice
        ''' with the same variable doubles the list.
        ''' </summary>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, _
                                             ByVal objParameterInfo As GUI.CParameterInfo, _
                                             ByVal strSendGroup As String, _
                                             ByVal objDeviceInfo As DataObjectV34.CDevice)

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
            ' The empty string is a real last element of the list, not a terminator; the matching
            ' control receives a blank choice.
            AddSendModeList(strSendModeList, "")

        End Sub

        ''' <summary>
        ''' 送信モード追加
        ''' </summary>
        ''' <param name="strSendModeList">
        ''' [In/Out]生成送信モードリスト
        ''' </param>
        ''' <param name="strSendMode">
        ''' [In]追加送信モード名
        ''' </param>
        ''' <remarks></remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)

            ' A Nothing array is created with a single slot holding the new mode; otherwise the
            ' array grows by one.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode

            Else
                ' UBound gives the current last index, so the new index equals the old length: a
                ' 3-element array has UBound 2, so the new mode goes into index 3 of an array that
                ' now holds 4.
                Dim intIndex As Integer = UBound(strSendModeList) + 1

                ' ReDim Preserve allocates a new array and copies the old contents on each call,
                ' and because the array is ByRef the caller's variable ends up pointing at the
                ' grown array.
                ReDim Preserve strSendModeList(intIndex)

                strSendModeList(intIndex) = strSendMode

            End If

        End Sub

        ''' <summary>
        ''' 変更設定がされているか
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection) As Boolean

            ' Passes the question straight to the collection's own IsEdited; this helper adds no
            ' logic of its own.
            Return objProgramKeyCollection.IsEdited()

        End Function

        ''' <summary>
        ''' エラー項目があるか
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection) As Boolean

            ' Also a direct pass-through, to the collection's IsError.
            Return objProgramKeyCollection.IsError()

        End Function

        ''' <summary>
        ''' 指定した短縮データを削除する
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveAbbrData( _
            ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, _
            ByVal strAbbrNo As String)

            ' Resets every key whose send mode is ABBR and whose AbbrNo has the same numeric value
            ' as strAbbrNo, not just the first one. The IsNumeric guard keeps CInt(strAbbrNo) from
            ' throwing, and a non-numeric argument makes the call do nothing. Both sides are
            ' compared as integers, so "007" matches "7". Because of AndAlso, a key's AbbrNo is
            ' converted only when its mode is ABBR, but a non-numeric AbbrNo on such a key still
            ' raises to the caller, since this method has no Try.
            If IsNumeric(strAbbrNo) Then

                For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objProgramKeyCollection

                    With objProgramKey

                        If .WhatIsMySendMode() = BizCommon.CEnumDefine.SendModeType.ABBR AndAlso _
                           CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then

                            ' The flag is read before SetDefault(False) runs and assigned again
                            ' afterwards, so the final EditFlag depends only on what the key had
                            ' before the reset: Appended stays Appended, and every other value,
                            ' including OnError and Modified, becomes Deleted.
                            Dim editFlagTemp = .EditFlag

                            .SetDefault(False)

                            Select Case editFlagTemp
                                Case BizCommon.CEnumDefine.EEditFlag.Appended
                                    '' 追加項目なら初期値へ戻す
                                    .EditFlag = BizCommon.CEnumDefine.EEditFlag.Appended
                                Case Else
                                    '' 登録済の項目は削除扱いにする
                                    .EditFlag = BizCommon.CEnumDefine.EEditFlag.Deleted
                            End Select

                        End If
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' 指定した短縮データがリンクしているアドレス帳が存在するか
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkAbbrData( _
           ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, _
           ByVal strAbbrNo As String) As Boolean

            ' Answers whether any ABBR-mode key refers to the given abbreviation number, using the
            ' same integer comparison as RemoveAbbrData, and stops at the first match. A
            ' non-numeric strAbbrNo gives False without scanning.
            Dim result As Boolean = False

            ' Every exception in the scan is swallowed, for example CInt failing on a non-numeric
            ' AbbrNo. Since a match exits the loop right away, a swallowed exception always comes
            ' before any match, so the method returns False in that case.
            Try

                If IsNumeric(strAbbrNo) Then

                    For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objProgramKeyCollection

                        With objProgramKey

                            If .WhatIsMySendMode() = BizCommon.CEnumDefine.SendModeType.ABBR AndAlso _
                               CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then

                                result = True

                                Exit For

                            End If

                        End With
                    Next
                End If

            Catch ex As Exception

            End Try


            Return result

        End Function

        ''' <summary>
        ''' 指定したグループ短縮データを削除する
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strGroupAbbrNo"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveGroupAbbrData( _
            ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, _
            ByVal strGroupAbbrNo As String)

            ' Same reset logic as RemoveAbbrData, but it matches GroupABBR-mode keys by
            ' GroupAbbrNo. Every matching key is reset, Appended keys stay Appended and all others
            ' become Deleted. With no Try, a non-numeric GroupAbbrNo on a GroupABBR key raises to
            ' the caller.
            If IsNumeric(strGroupAbbrNo) Then

                For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objProgramKeyCollection

                    With objProgramKey

                        If .WhatIsMySendMode() = BizCommon.CEnumDefine.SendModeType.GroupABBR AndAlso _
                           CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then

                            Dim editFlagTemp = .EditFlag

                            .SetDefault(False)

                            ' As in RemoveAbbrData, the saved pre-reset flag alone decides the
                            ' outcome, so this Select must stay after SetDefault(False) and must
                            ' use editFlagTemp, not .EditFlag.
                            Select Case editFlagTemp
                                Case BizCommon.CEnumDefine.EEditFlag.Appended
                                    '' 追加項目なら初期値へ戻す
                                    .EditFlag = BizCommon.CEnumDefine.EEditFlag.Appended
                                Case Else
                                    '' 登録済の項目は削除扱いにする
                                    .EditFlag = BizCommon.CEnumDefine.EEditFlag.Deleted
                            End Select
                        End If

                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' 指定したグループ短縮データがリンクしているアドレス帳が存在するか
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strGroupAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkGroupAbbrData( _
           ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, _
           ByVal strGroupAbbrNo As String) As Boolean

            ' Group counterpart of IsFoundLinkAbbrData: True on the first GroupABBR key whose
            ' GroupAbbrNo is numerically equal to strGroupAbbrNo, False for a non-numeric
            ' argument, no match or any exception raised while scanning.
            Dim result As Boolean = False

            Try

                If IsNumeric(strGroupAbbrNo) Then

                    For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objProgramKeyCollection

                        With objProgramKey
                            If .WhatIsMySendMode() = BizCommon.CEnumDefine.SendModeType.GroupABBR AndAlso _
                               CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                result = True

                                Exit For

                            End If

                        End With
                    Next
                End If

            Catch ex As Exception

            End Try

            Return result

        End Function

        ''' <summary>
        ''' Resolutionアイテムリストを作成する
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                     As ArrayList
            ' The choices depend on the key's send group: Fax gives four fax-quality values, Scan
            ' gives four square dpi values, and any other group gives an empty list. This overload
            ' is separate from the parameterless GetResolutionItemList further down, whose values
            ' use a different "600_600" form.
            Dim ArrItem As New ArrayList

            Select Case objProgramKey.WhatIsMySendGroup()

                Case BizCommon.CEnumDefine.SendGroupType.Fax

                    With ArrItem
                        .Add(New CComboBoxListItem("Normal", CResource.GetResource("FaxType_Normal")))
                        .Add(New CComboBoxListItem("Fine", CResource.GetResource("FaxType_Fine")))
                        .Add(New CComboBoxListItem("SuperFine", CResource.GetResource("FaxType_SuperFine")))
                        .Add(New CComboBoxListItem("UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine")))
                    End With

                Case BizCommon.CEnumDefine.SendGroupType.Scan

                    With ArrItem
                        .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200")))
                        .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300")))
                        .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400")))
                        .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600")))
                    End With

            End Select

            Return ArrItem

        End Function

        ''' <summary>
        ''' FileFormatアイテムリストを作成する
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                     As ArrayList
            ' The Fax group branches again on send mode. SipFax and IPAddressFax give only Pdf for
            ' a Color target model and only Tiff for Monochrome, and an empty list for any other
            ' model. Ifax gives Tiff alone, and other fax modes give Pdf then Tiff. The Scan group
            ' gets four formats, and any other group gets an empty list.
            Dim ArrItem As New ArrayList

            Select Case objProgramKey.WhatIsMySendGroup()

                Case BizCommon.CEnumDefine.SendGroupType.Fax

                    With ArrItem
                        Select Case objProgramKey.WhatIsMySendMode()
                            Case BizCommon.CEnumDefine.SendModeType.SipFax, _
                                BizCommon.CEnumDefine.SendModeType.IPAddressFax

                                Select Case objProgramKey.WhatIsMyTargetModel()
                                    Case BizCommon.CEnumDefine.TargetModelType.Color
                                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                    Case BizCommon.CEnumDefine.TargetModelType.Monochrome
                                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                                End Select

                            Case BizCommon.CEnumDefine.SendModeType.Ifax
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))

                            Case Else
                                .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        End Select

                    End With

                Case BizCommon.CEnumDefine.SendGroupType.Scan

                    With ArrItem
                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                    End With

            End Select

            Return ArrItem

        End Function


        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                        As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem

                ' Scan keys get eight image types; all other groups get only the first four of
                ' them, in the same order, so the stored values of those four are the same in both
                ' lists.
                If objProgramKey.WhatIsMySendGroup() = BizCommon.CEnumDefine.SendGroupType.Scan Then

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

            Return ArrItem

        End Function


        ''' <summary>
        ''' FullColor and Grayscale are always offered, and Black is added only for Scan-group keys,
        ''' so a fax key never gets a Black choice from this list.
        ''' </summary>
        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                    As ArrayList
            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
                If objProgramKey.WhatIsMySendGroup() = BizCommon.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))
                End If

            End With

            Return ArrItem

        End Function


        ''' <summary>
        ''' Values are kept as strings and listed in descending order; the steps are uneven (9, 6,
        ''' 4, 2, 0, -2, -4, -6, -9), so a numeric value that is not in this set matches no entry.
        ''' </summary>
        Public Shared Function GetDensityItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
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

            Return ArrItem

        End Function


        ''' <summary>
        ''' Nine background-density values from -2 up to 6 in steps of one, listed in ascending
        ''' order. The range is not centred on 0: two steps lie below it and six above.
        ''' </summary>
        Public Shared Function GetBackDensityItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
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

            Return ArrItem

        End Function

        ''' <summary>
        ''' Nineteen brightness values from -9 to 9 in steps of one, in ascending order, with each
        ''' value string matching the number in its resource key.
        ''' </summary>
        Public Shared Function GetBrightnessItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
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

            Return ArrItem

        End Function

        ''' <summary>
        ''' Seven sharpness values, multiples of 3 from -9 to 9; the resource suffixes count steps
        ''' (M3 for -9, P1 for 3), so value and label number differ by a factor of three.
        ''' </summary>
        Public Shared Function GetSharpnessItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("-9", CResource.GetResource("Sharpness_M3")))
                .Add(New CComboBoxListItem("-6", CResource.GetResource("Sharpness_M2")))
                .Add(New CComboBoxListItem("-3", CResource.GetResource("Sharpness_M1")))
                .Add(New CComboBoxListItem("0", CResource.GetResource("Sharpness_0")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("Sharpness_P1")))
                .Add(New CComboBoxListItem("6", CResource.GetResource("Sharpness_P2")))
                .Add(New CComboBoxListItem("9", CResource.GetResource("Sharpness_P3")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Only two choices are offered, Level1 and Level3; there is no Level2 value in this list.
        ''' </summary>
        Public Shared Function GetEncipherLevelItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Level1", CResource.GetResource("EncipherLevel_Level1")))
                .Add(New CComboBoxListItem("Level3", CResource.GetResource("EncipherLevel_Level3")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Four permission levels are offered, Type1, Type2, Type3 and Type5, with no Type4.
        ''' </summary>
        Public Shared Function GetPermitChangeLevelItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Type1", CResource.GetResource("PermitChangeLevel_Type1")))
                .Add(New CComboBoxListItem("Type2", CResource.GetResource("PermitChangeLevel_Type2")))
                .Add(New CComboBoxListItem("Type3", CResource.GetResource("PermitChangeLevel_Type3")))
                .Add(New CComboBoxListItem("Type5", CResource.GetResource("PermitChangeLevel_Type5")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' The list order is Date1, Date4, Date2, Date5, Date3, not numeric order, so code that
        ''' picks an entry should match on the value string, not on its position.
        ''' </summary>
        Public Shared Function GetDateStampComDateTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Date1", CResource.GetResource("DateStampComDateType1")))
                .Add(New CComboBoxListItem("Date4", CResource.GetResource("DateStampComDateType4")))
                .Add(New CComboBoxListItem("Date2", CResource.GetResource("DateStampComDateType2")))
                .Add(New CComboBoxListItem("Date5", CResource.GetResource("DateStampComDateType5")))
                .Add(New CComboBoxListItem("Date3", CResource.GetResource("DateStampComDateType3")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Off comes first, then two time formats; the "Off" value is a plain string here, unlike
        ''' the "False" strings used for the "none" entries of the direction lists.
        ''' </summary>
        Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Off", CResource.GetResource("DateStampComTimeTypeOff")))
                .Add(New CComboBoxListItem("Time1", CResource.GetResource("DateStampComTimeType1")))
                .Add(New CComboBoxListItem("Time2", CResource.GetResource("DateStampComTimeType2")))
            End With

            Return ArrItem

        End Function
        ''' <summary>
        ''' The values are CStr(False) and CStr(True), which in Visual Basic are the strings "False"
        ''' and "True", so the stored value can be turned back into a Boolean with CBool.
        ''' </summary>
        Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("DateStampOnly1stPage_True")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Seven stamp colors; the value strings are the same as in the page-stamp and stamp color
        ''' lists, and only the resource keys differ.
        ''' </summary>
        Public Shared Function GetDateStampComColorTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Black", CResource.GetResource("DateStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("DateStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("DateStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("DateStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("DateStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("DateStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("DateStampComColorMagenta")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Four point sizes, smallest first, with value strings "Point8" to "Point14".
        ''' </summary>
        Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("DateStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("DateStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("DateStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("DateStampComCharacterSizePoint14")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Nine positions in row order: the top row left to right, then the middle row, then the
        ''' bottom row, so index 4 is CenterCenter.
        ''' </summary>
        Public Shared Function GetDateStampPositionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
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

            Return ArrItem

        End Function


        ''' <summary>
        ''' The "no direction" entry is stored as the string "False" (CStr(False)), while the real
        ''' directions are stored as "Left" and "Right".
        ''' </summary>
        Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("DateStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("DateStampComHorizontalDirectionRight")))
            End With

            Return ArrItem

        End Function


        ''' <summary>
        ''' Vertical counterpart of the horizontal list: "False" for none, then "Top" and "Bottom".
        ''' </summary>
        Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("DateStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom")))
            End With

            Return ArrItem

        End Function


        Public Shared Function GetPageStampStartPrintItemList() As ArrayList

            Dim ArrItem As New ArrayList

            ' The stored value is the Boolean text "False" for starting from the start page and
            ' "True" for starting from the chapter, as the existing comments describe.
            With ArrItem
                'Stampを印字開始ページから印字する(Global用Other言語名変更対応)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampStartPage")))
                'Stampを印字開始章から印字する(Global用Other言語名変更対応)
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("PageStampStartChapter")))
            End With

            Return ArrItem

        End Function
        ''' <summary>
        ''' Like the date-stamp types, the order is Page1, Page4, Page2, Page5, Page3, so an entry
        ''' must be selected by its value string.
        ''' </summary>
        Public Shared Function GetPageStampTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Page1", CResource.GetResource("PageStampComDatePage1")))
                .Add(New CComboBoxListItem("Page4", CResource.GetResource("PageStampComDatePage4")))
                .Add(New CComboBoxListItem("Page2", CResource.GetResource("PageStampComDatePage2")))
                .Add(New CComboBoxListItem("Page5", CResource.GetResource("PageStampComDatePage5")))
                .Add(New CComboBoxListItem("Page3", CResource.GetResource("PageStampComDatePage3")))
            End With

            Return ArrItem

        End Function
        ''' <summary>
        ''' Three cover choices with values "On", "FrontOff" and "None".
        ''' </summary>
        Public Shared Function GetPageStampCoverItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCoverOn")))
                .Add(New CComboBoxListItem("FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff")))
                .Add(New CComboBoxListItem("None", CResource.GetResource("PageStampComStampCoverNone")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Three copy-insert choices with values "On", "Off" and "Skip".
        ''' </summary>
        Public Shared Function GetPageStampCopyInsertItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("On", CResource.GetResource("PageStampComStampCopyInsertOn")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("PageStampComStampCopyInsertOff")))
                .Add(New CComboBoxListItem("Skip", CResource.GetResource("PageStampComStampCopyInsertSkip")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Same seven color values as the date-stamp list, with page-stamp resource keys.
        ''' </summary>
        Public Shared Function GetPageStampComColorTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Black", CResource.GetResource("PageStampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("PageStampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("PageStampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("PageStampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("PageStampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("PageStampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("PageStampComColorMagenta")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Same four point-size values as the date-stamp list, with page-stamp resource keys.
        ''' </summary>
        Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Point8", CResource.GetResource("PageStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem("Point10", CResource.GetResource("PageStampComCharacterSizePoint10")))
                .Add(New CComboBoxListItem("Point12", CResource.GetResource("PageStampComCharacterSizePoint12")))
                .Add(New CComboBoxListItem("Point14", CResource.GetResource("PageStampComCharacterSizePoint14")))
            End With

            Return ArrItem

        End Function


        ''' <summary>
        ''' Nine positions in the same row order as the date-stamp positions.
        ''' </summary>
        Public Shared Function GetPageStampPositionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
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

            Return ArrItem

        End Function


        ''' <summary>
        ''' The stored value for no horizontal direction is again "False", with "Left" and "Right"
        ''' as the alternatives.
        ''' </summary>
        Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("PageStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("PageStampComHorizontalDirectionRight")))
            End With

            Return ArrItem

        End Function


        ''' <summary>
        ''' "False" for no vertical direction, then "Top" and "Bottom".
        ''' </summary>
        Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("PageStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Eight fixed stamp types with values Stamp1 to Stamp8 in numeric order.
        ''' </summary>
        Public Shared Function GetStampTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Stamp1", CResource.GetResource("StampComStampTypeStamp1")))
                .Add(New CComboBoxListItem("Stamp2", CResource.GetResource("StampComStampTypeStamp2")))
                .Add(New CComboBoxListItem("Stamp3", CResource.GetResource("StampComStampTypeStamp3")))
                .Add(New CComboBoxListItem("Stamp4", CResource.GetResource("StampComStampTypeStamp4")))
                .Add(New CComboBoxListItem("Stamp5", CResource.GetResource("StampComStampTypeStamp5")))
                .Add(New CComboBoxListItem("Stamp6", CResource.GetResource("StampComStampTypeStamp6")))
                .Add(New CComboBoxListItem("Stamp7", CResource.GetResource("StampComStampTypeStamp7")))
                .Add(New CComboBoxListItem("Stamp8", CResource.GetResource("StampComStampTypeStamp8")))
            End With

            Return ArrItem

        End Function


        ''' <summary>
        ''' Same seven color value strings as the other stamp color lists.
        ''' </summary>
        Public Shared Function GetStampComColorTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Black", CResource.GetResource("StampComColorBlack")))
                .Add(New CComboBoxListItem("Red", CResource.GetResource("StampComColorRed")))
                .Add(New CComboBoxListItem("Blue", CResource.GetResource("StampComColorBlue")))
                .Add(New CComboBoxListItem("Green", CResource.GetResource("StampComColorGreen")))
                .Add(New CComboBoxListItem("Yellow", CResource.GetResource("StampComColorYellow")))
                .Add(New CComboBoxListItem("Cyan", CResource.GetResource("StampComColorCyan")))
                .Add(New CComboBoxListItem("Magenta", CResource.GetResource("StampComColorMagenta")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Stores "False" or "True" as text, the same as the date-stamp first-page list.
        ''' </summary>
        Public Shared Function GetStampOnly1stPageItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampOnly1stPage_False")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("StampOnly1stPage_True")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Only two sizes, "Large" and "Small"; this list does not use the point sizes of the date
        ''' and page stamps.
        ''' </summary>
        Public Shared Function GetStampCharacterSizeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Large", CResource.GetResource("StampComCharacterSizeLarge")))
                .Add(New CComboBoxListItem("Small", CResource.GetResource("StampComCharacterSizeSmall")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Nine positions in row order, with the same values as the date and page stamp position
        ''' lists.
        ''' </summary>
        Public Shared Function GetStampPositionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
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

            Return ArrItem

        End Function

        ''' <summary>
        ''' The "False" string means no horizontal direction, and "Left" and "Right" follow.
        ''' </summary>
        Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem("Left", CResource.GetResource("StampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem("Right", CResource.GetResource("StampComHorizontalDirectionRight")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' The "False" string means no vertical direction, and "Top" and "Bottom" follow.
        ''' </summary>
        Public Shared Function GetStampVerticalDirectionItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("StampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem("Top", CResource.GetResource("StampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem("Bottom", CResource.GetResource("StampComHorizontalDirectionBottom")))
            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' FixedStamp is always offered, and UserStamp only when the caller passes True;
        ''' ChkEntryUserStamp below computes such a flag from a CFileListStamp.
        ''' </summary>
        Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp")))
                If IsEntriedUserStamp = True Then
                    .Add(New CComboBoxListItem("UserStamp", CResource.GetResource("StampTypeSelectUserStamp")))
                End If
            End With

            Return ArrItem

        End Function
        ''' <summary>
        ''' Builds one choice for each registered stamp whose Entry text reads "true" in any letter
        ''' case, so "True" and "TRUE" both count and any other text is left out. An empty
        ''' RegistFileStampList makes the loop bound -1, so the loop does not run and the list is
        ''' empty.
        ''' </summary>
        Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV34.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList

            Dim ArrItem As New ArrayList

            For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                If objFileListStamp.RegistFileStampList.Item(i).Entry.ToLower = CStr(True).ToLower Then
                    ' The displayed text joins the download ID and the name with " | ", while the
                    ' stored value is the DownloadFileID alone. Example: ID "3" and name
                    ' "Approved" display as "3 | Approved" and store "3".
                    Dim strStamp As String = objFileListStamp.RegistFileStampList.Item(i).DownloadFileID + " | " + _
                                             objFileListStamp.RegistFileStampList.Item(i).Name
                    ArrItem.Add(New CComboBoxListItem(objFileListStamp.RegistFileStampList.Item(i).DownloadFileID, _
                                                        strStamp))
                End If

            Next

            Return ArrItem

        End Function

        ''' <summary>
        ''' Always returns the same three choices, MixedOrigin, ZFold and LongOrigin; the key passed
        ''' in is not consulted.
        ''' </summary>
        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) As System.Collections.ArrayList


            Dim ArrItem As New System.Collections.ArrayList

            With ArrItem

                .Add(New CComboBoxListItem("MixedOrigin", CResource.GetResource("SpacialOrigin_MixedOrigin")))
                .Add(New CComboBoxListItem("ZFold", CResource.GetResource("SpacialOrigin_Zfold")))
                .Add(New CComboBoxListItem("LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))

            End With

            Return ArrItem

        End Function
        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                       As ArrayList
            ' Uses the same four dpi values as the Scan branch of GetResolutionItemList, with
            ' _Mosel resource texts, and adds a fifth value, Dpi200x100, that the send-group-based
            ' list does not offer.
            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem("Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))
                .Add(New CComboBoxListItem("Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                .Add(New CComboBoxListItem("Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                .Add(New CComboBoxListItem("Dpi200x100", CResource.GetResource("ScanType_Dpi_200_100_Mosel")))

            End With

            Return ArrItem

        End Function

        Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                        As ArrayList

            ' Seven image types, the same values as the Scan list of GetOriginalImageItemList
            ' without "Map", offered whatever the key's send group is.
            Dim ArrItem As New ArrayList

            With ArrItem

                .Add(New CComboBoxListItem("Text", CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem("TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem("Photo", CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem("LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                .Add(New CComboBoxListItem("TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                .Add(New CComboBoxListItem("PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                .Add(New CComboBoxListItem("GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))

            End With

            Return ArrItem

        End Function

        ' Color Mode
        Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) _
                                                    As ArrayList
            ' Unlike GetAutoColorItemList, Black is always included here, whatever the key's send
            ' group.
            Dim ArrItem As New ArrayList

            With ArrItem

                .Add(New CComboBoxListItem("FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem("Grayscale", CResource.GetResource("Color_Grayscale")))
                .Add(New CComboBoxListItem("Black", CResource.GetResource("Color_Black")))

            End With

            Return ArrItem

        End Function
        ' File Format
        Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey, _
                                                  ByVal isCompactXPS As Boolean) As ArrayList


            ' Branches on send mode only, not send group: SipFax and IPAddressFax get Pdf, Tiff
            ' and Xps. Every other mode gets Pdf, CompactPdf, Jpeg, Tiff and Xps, plus CompactXps
            ' when isCompactXPS is True, so that flag has no effect for the two network-fax modes.
            Dim ArrItem As New ArrayList

            With ArrItem


                Select Case objProgramKey.WhatIsMySendMode()

                    Case BizCommon.CEnumDefine.SendModeType.SipFax, _
                        BizCommon.CEnumDefine.SendModeType.IPAddressFax

                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
                    Case Else
                        .Add(New CComboBoxListItem("Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem("CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem("Jpeg", CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem("Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        .Add(New CComboBoxListItem("Xps", CResource.GetResource("ScanFaxType_Xps")))
                        If (isCompactXPS = True) Then
                            .Add(New CComboBoxListItem("CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
                        End If
                End Select

            End With

            Return ArrItem

        End Function

        ''' <summary>
        ''' Two merge types are offered, Image and Character.
        ''' </summary>
        Public Shared Function GetPdfMergeTypeItemList() As ArrayList

            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("Image", CResource.GetResource("PdfMergeType_Image")))
                .Add(New CComboBoxListItem("Character", CResource.GetResource("PdfMergeType_Character")))
            End With

            Return ArrItem

        End Function


        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV34.CDevice, _
                                                    ByVal objProgramKey As DataObjectV34.Device.Address.CProgramKey) As ArrayList

            ' Starts with 14 sizes offered on every device, then adds at most one foolscap size
            ' chosen by the device, then the sizes for the device's market area. Example: a
            ' Japan-market device reporting Fls2 gets 14 + 1 + 3 = 18 entries, and a device in a
            ' market area other than the three listed, with FoolsCapType.None, gets only the 14.
            ' The program key parameter is not consulted.
            Dim ArrItem As New ArrayList

            With ArrItem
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

                '[フールスキャップサイズの対応]
                Select Case objDeviceInfo.WhatIsMyFoolsCap()
                    ' Exactly one foolscap value is added, the one matching the device's
                    ' FoolsCapType; the None case is listed on purpose and adds nothing.
                    Case BizCommon.CEnumDefine.FoolsCapType.Fls1
                        .Add(New CComboBoxListItem("Fls1", CResource.GetResource("SizeCode_Fls1")))
                    Case BizCommon.CEnumDefine.FoolsCapType.Fls2
                        .Add(New CComboBoxListItem("Fls2", CResource.GetResource("SizeCode_Fls2")))
                    Case BizCommon.CEnumDefine.FoolsCapType.Fls3
                        .Add(New CComboBoxListItem("Fls3", CResource.GetResource("SizeCode_Fls3")))
                    Case BizCommon.CEnumDefine.FoolsCapType.Fls4
                        .Add(New CComboBoxListItem("Fls4", CResource.GetResource("SizeCode_Fls4")))
                    Case BizCommon.CEnumDefine.FoolsCapType.Fls5
                        .Add(New CComboBoxListItem("Fls5", CResource.GetResource("SizeCode_Fls5")))
                    Case BizCommon.CEnumDefine.FoolsCapType.Fls6
                        .Add(New CComboBoxListItem("Fls6", CResource.GetResource("SizeCode_Fls6")))
                    Case BizCommon.CEnumDefine.FoolsCapType.None

                End Select
                '[End]フールスキャップサイズの対応 

                Select Case objDeviceInfo.WhatIsMyMarketArea()

                    ' Japan adds three sizes, NorthAmerica three inch-based sizes and Europe four;
                    ' any other market area adds nothing.
                    Case BizCommon.CEnumDefine.MarketAreaType.Japan
                        .Add(New CComboBoxListItem("JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))

                        .Add(New CComboBoxListItem("PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                        .Add(New CComboBoxListItem("PhotoL", CResource.GetResource("SizeCode_PhotoL")))

                    Case BizCommon.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("In4x6", CResource.GetResource("SizeCode_In4x6")))
                        .Add(New CComboBoxListItem("In3x5", CResource.GetResource("SizeCode_In3x5")))
                        .Add(New CComboBoxListItem("In225x325", CResource.GetResource("SizeCode_In225x325")))

                    Case BizCommon.CEnumDefine.MarketAreaType.Europe
                        .Add(New CComboBoxListItem("PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                        .Add(New CComboBoxListItem("9x13", CResource.GetResource("SizeCode_9x13")))
                        .Add(New CComboBoxListItem("10x15", CResource.GetResource("SizeCode_10x15")))
                        .Add(New CComboBoxListItem("13x18", CResource.GetResource("SizeCode_13x18")))

                End Select

            End With


            Return ArrItem

        End Function

        ''' <summary>
        ''' リストカラム情報の生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            ' Builds the five list columns in the order of the SUBITEM_* indexes, with widths 65,
            ' 40, 150 and 55 and -2 for the address column. If CListColumn passes that width on to
            ' the WinForms ListView, -2 makes the column auto-size, and as the last column it
            ' stretches over the remaining width. Header texts come from CResource when this is
            ' called, so calling it again picks up the current resource texts.
            Dim oListColumnCollection As New MainControl.CListView.CListColumnCollection

            With oListColumnCollection

                .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_EDIT_MODE _
                        , CResource.GetResource("ListColumn_Status") _
                        , 65 _
                        , HorizontalAlignment.Left _
                        , True))

                .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_NUMBER _
                        , CResource.GetResource("ListColumn_No") _
                        , 40 _
                        , HorizontalAlignment.Center _
                        , True))
                .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_NAME _
                        , CResource.GetResource("ListColumn_ProgramKeyName") _
                        , 150 _
                        , HorizontalAlignment.Left _
                        , True))
                .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_SEND_MODE _
                        , CResource.GetResource("ListColumn_SendMode") _
                        , 55 _
                        , HorizontalAlignment.Left _
                        , True))

                .Add(New MainControl.CListView.CListColumn( _
                        SUBITEM_ADDRESS _
                        , CResource.GetResource("ListColumn_Address") _
                        , -2 _
                        , HorizontalAlignment.Left _
                        , True))

            End With

            Return oListColumnCollection

        End Function

        ''' <summary>
        ''' 列情報の再設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)

            ' ListView.Clear removes all items as well as all columns, so anything shown in the
            ' list must be filled in again after this call; each column is then added back in the
            ' collection's order through its own AddColumn.
            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

        ''' <summary>
        ''' Keys for which IsExist is False get the full scan/fax defaults. Existing keys only have
        ''' empty or zero original-size dimensions replaced by "30" and empty or zero zoom factors
        ''' by "1". Every key, existing or not, then has an FTP port of "0" replaced by 21 and a
        ''' WebDAV port of "0" replaced by 80, the standard FTP and HTTP ports.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As BizAddress.CProgramKeyCollection)
            For Each objProgramKey As BizAddress.CProgramKey In objProgramKeyCollection

                '' 未登録データは全て初期設定を入れる
                If objProgramKey.IsExist() = False Then
                    SetDefaultValue_ScanFax(objProgramKey)
                Else

                    '' 登録済データはANYで指定されているものを初期値に入れ替える
                    With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                        ' An empty string is handled first because CDbl("") would throw; any other
                        ' non-numeric text still throws. Example: "0.0" converts to 0 and becomes
                        ' "30", while "12.5" is kept.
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

                    ' Same empty-or-zero rule for the zoom factors, with "1" as the replacement,
                    ' so "" and "0" both end up as "1".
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

                With objProgramKey.SendConfiguration.AddressInfo.FtpServerMode
                    ' Only the exact string "0" is replaced; an empty port or "00" stays as it is.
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
        ''' Resets a key to defaults but keeps its name, send group, send mode and network-fax
        ''' model. These four are read before SetDefault(False) and written back right after it. The
        ''' order matters: SetDefaultValue_ScanFax branches on WhatIsMySendMode and
        ''' WhatIsMyTargetModel, so it runs only after the saved values are back, and the
        ''' reference-permission defaults come last.
        ''' </summary>
        Public Shared Sub SettingDefault(ByVal objProgramKey As BizAddress.CProgramKey)

            Dim oldName = objProgramKey.Name
            Dim oldSendGroup = objProgramKey.SendConfiguration.SendGroup
            Dim oldSendMode = objProgramKey.SendConfiguration.AddressInfo.SendMode
            Dim oldModel = objProgramKey.FaxConfiguration.NetworkFaxMode.Model

            With objProgramKey

                .SetDefault(False)

                .Name = oldName

                With .SendConfiguration
                    .SendGroup = oldSendGroup
                    .AddressInfo.SendMode = oldSendMode
                End With

                .FaxConfiguration.NetworkFaxMode.Model = oldModel

            End With

            '' スキャン・ファクス
            SetDefaultValue_ScanFax(objProgramKey)

            '' 参照許可/権限
            SetDefaultValue_Reffer(objProgramKey)

        End Sub

        ''' <summary>
        ''' 参照許可/権限の初期設定
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetDefaultValue_Reffer(ByVal objProgramKey As BizAddress.CProgramKey)

            '' 参照許可/権限
            objProgramKey.ReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' スキャン・ファクス設定の初期設定
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As BizAddress.CProgramKey)

            ' A new CProgramKey is used as a template: a few scan fields are set on it, and then
            ' its whole ScanConfiguration is copied into the target. Any scan field the template
            ' leaves alone therefore takes the value of a freshly constructed key and overwrites
            ' the target's, not just the fields set here.
            Dim objDefault As New BizAddress.CProgramKey

            '' スキャン・ファクス
            With objDefault
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"

                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"

                .ScanConfiguration.OriginalErase.IsFrameErase = True

                ' Every branch sets the file format to "Pdf". Only SipFax or IPAddressFax keys
                ' with a target model other than Color also get their color info replaced, with
                ' auto-color off and mode "Black"; all other keys keep their existing color
                ' settings.
                Select Case objProgramKey.WhatIsMySendMode
                    Case BizCommon.CEnumDefine.SendModeType.SipFax, _
                        BizCommon.CEnumDefine.SendModeType.IPAddressFax
                        Select Case objProgramKey.WhatIsMyTargetModel()
                            Case BizCommon.CEnumDefine.TargetModelType.Color
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                .ScanConfiguration.FileFormat = "Pdf"

                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                ' The color info is copied into the target's
                                ' JobCommonConfiguration on its own, because the ScanConfiguration
                                ' copy at the end does not include JobCommonConfiguration.
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy

                        End Select
                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select

                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy
            End With

        End Sub

        ''' <summary>
        ''' Registered and Modified keys become Deleted, Appended keys stay Appended, OnError keys
        ''' become Appended, and any other flag is left as it is. The name is then blanked and
        ''' SettingDefault runs. Since SettingDefault keeps the name it finds, the key ends up with
        ''' an empty name but with its send group, send mode and fax model intact.
        ''' </summary>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As BizAddress.CProgramKey)

            With objProgramKey

                Select Case .EditFlag
                    Case BizCommon.CEnumDefine.EEditFlag.Registered, _
                        BizCommon.CEnumDefine.EEditFlag.Modified
                        .EditFlag = BizCommon.CEnumDefine.EEditFlag.Deleted

                    Case BizCommon.CEnumDefine.EEditFlag.Appended
                        .EditFlag = BizCommon.CEnumDefine.EEditFlag.Appended

                    Case BizCommon.CEnumDefine.EEditFlag.OnError, _
                        BizCommon.CEnumDefine.EEditFlag.OnError
                        .EditFlag = BizCommon.CEnumDefine.EEditFlag.Appended

                End Select

                ' The name has to be cleared before SettingDefault, because SettingDefault writes
                ' back whatever name the key has when it starts.
                .Name = ""

                SettingDefault(objProgramKey)

            End With

        End Sub

        'Compression Contents
        Public Shared Function GetCompressionItemList() As ArrayList

            ' Three compression choices are offered, MMR first, then MR and MH.
            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("MMR", CResource.GetResource("Ifax_Resolution_Mmr")))
                .Add(New CComboBoxListItem("MR", CResource.GetResource("Ifax_Resolution_Mr")))
                .Add(New CComboBoxListItem("MH", CResource.GetResource("Ifax_Resolution_Mh")))
            End With

            Return ArrItem

        End Function
        'Paper Contents
        Public Shared Function GetPaperSizeItemList() As ArrayList

            ' This parameterless overload always offers A3, B4 and A4 with metric labels, whatever
            ' the device's market area; the overload that takes a device adapts the labels.
            Dim ArrItem As New ArrayList

            With ArrItem

                .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))

            End With

            Return ArrItem


        End Function

        'GST/Email/Compression Paper Contents
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As DataObjectV34.CDevice) As ArrayList

            ' North America keeps the stored values A3, B4 and A4 but shows Ledger, Legal and
            ' Letter texts, so the stored value is the same in every market and only the displayed
            ' text changes.
            Dim ArrItem As New ArrayList

            With ArrItem


                Select Case objDeviceInfo.WhatIsMyMarketArea()

                    Case BizCommon.CEnumDefine.MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_Ledger")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_Legal")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_Letter")))

                    Case Else
                        .Add(New CComboBoxListItem("A3", CResource.GetResource("Ifax_Paper_A3")))
                        .Add(New CComboBoxListItem("B4", CResource.GetResource("Ifax_Paper_B4")))
                        .Add(New CComboBoxListItem("A4", CResource.GetResource("Ifax_Paper_A4")))

                End Select

            End With

            Return ArrItem


        End Function

        'Compression  Resolution
        Public Shared Function GetResolutionItemList() As ArrayList

            ' The values use an underscore form such as "600_600", unlike the "Dpi600x600" values
            ' of the program-key resolution lists, so values from the two lists are not
            ' interchangeable.
            Dim ArrItem As New ArrayList

            With ArrItem
                .Add(New CComboBoxListItem("600_600", CResource.GetResource("Ifax_Compression_600_600")))
                .Add(New CComboBoxListItem("400_400", CResource.GetResource("Ifax_Compression_400_400")))
                .Add(New CComboBoxListItem("200_200", CResource.GetResource("Ifax_Compression_200_200")))
                .Add(New CComboBoxListItem("200_100", CResource.GetResource("Ifax_Compression_200_100")))
            End With

            Return ArrItem

        End Function

        '' ユーザースタンプ（枠付き文字）の登録有無確認 
        Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As DataObjectV34.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            ' Returns True when any registered stamp's Entry converts to True with CBool. Once
            ' blnEntry is True, AndAlso skips the CBool call, so later entries are not converted
            ' at all and a non-Boolean Entry after the first True one cannot throw. Example:
            ' entries "False", "True", "False" give intEntry 0, 1, 1, so the result is True. A
            ' non-Boolean Entry before any True one raises InvalidCastException.
            Dim blnEntry As Boolean = False         ' ユーザースタンプ登録有無

            For i = 0 To objFileListStamp.RegistFileStampList.Count - 1
                Dim intEntry As Integer
                If blnEntry = False AndAlso CBool(objFileListStamp.RegistFileStampList.Item(i).Entry) = False Then
                    intEntry = 0
                Else
                    intEntry = 1
                End If
                blnEntry = CBool(intEntry)       ' ユーザースタンプ登録有無
            Next

            Return blnEntry

        End Function

        '' ヘッター／フッター（日付・文字+日付）スタンプ
        '' 　　　　　「FalseはOFF、TrueはON」変換する。
        Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As DataObjectV34.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
            ' Returns True if any stamp in the list has Enable equal to "On" exactly, a
            ' case-sensitive match; the loop does not exit early, and an empty list gives False.
            Dim blnEntry As Boolean = False         ' ヘッダー・フッター登録有無

            For i = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                If objHeaderFooterStamp.HeaderFooterStampList(i).Enable = "On" Then
                    blnEntry = True
                End If
            Next

            Return blnEntry

        End Function

        ''' <summary>
        ''' ペースト可能データが含まれたRSコレクションを取得する
        ''' </summary>
        ''' <param name="objClipProgramKeyCollection"></param>
        ''' <param name="objMyDeviceInfo"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, _
                                   ByVal objMyDeviceInfo As DataObjectV34.CDevice, _
                                   ByVal objParameterInfo As GUI.CParameterInfo) As DataObjectV34.Device.Address.CProgramKeyCollection

            ' Builds a new collection from the clipboard keys in their original order. Ifax,
            ' SipFax, IPAddressFax and WebDav keys are kept only when the parameter info reports
            ' support for that function on the target device; all other send modes are always
            ' kept. Example: clipboard keys Email, WebDav and Ifax on a device that supports only
            ' WebDAV give Email and WebDav. The result holds objects returned by Copy, never the
            ' clipboard objects themselves.
            Dim objCollection As New DataObjectV34.Device.Address.CProgramKeyCollection

            For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objClipProgramKeyCollection

                ' The explicit "= Nothing" matters: in Visual Basic a local declared inside a loop
                ' without an initializer keeps its value from the previous pass, so a key rejected
                ' by the support check would otherwise be added again with the earlier key's copy.
                Dim objEnableProgramKey As DataObjectV34.Device.Address.CProgramKey = Nothing

                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                    Select Case objProgramKey.WhatIsMySendMode


                        Case BizCommon.CEnumDefine.SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objEnableProgramKey = objProgramKey.Copy
                            End If

                        Case BizCommon.CEnumDefine.SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objEnableProgramKey = objProgramKey.Copy
                            End If

                        Case BizCommon.CEnumDefine.SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objEnableProgramKey = objProgramKey.Copy
                            End If

                        Case BizCommon.CEnumDefine.SendModeType.WebDav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objEnableProgramKey = objProgramKey.Copy
                            End If

                        Case Else
                            objEnableProgramKey = objProgramKey.Copy
                    End Select

                    ' Only keys that passed their support check reach this point, and an
                    ' unsupported key is dropped without any error being reported.
                    If objEnableProgramKey IsNot Nothing Then
                        objCollection.Add(objEnableProgramKey.Copy)
                    End If

                End With
            Next

            Return objCollection

        End Function
#End Region

    End Class


End Namespace
