' Shared helpers for the program-key list screens. They validate one program key or a whole
' collection, count entries, change edit flags when a key or its linked abbreviated or group
' number is removed, and reset keys to default scan and fax values. They also build the choice
' lists used by combo boxes and list columns. Nothing is kept between calls: each method works
' only on the objects passed in, except that Validator sets ErrorItem_ABBR and ErrorStatus on
' Validater before its checks. Validation runs in a fixed order and stops at the first failure,
' leaving a resource key in its ByRef string. Each list builder returns a new ArrayList of
' CComboBoxListItem that pairs a stored code with text from CResource, and some of them vary the
' choices by the key's send group, send mode or target model, or by the device's market area.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

Namespace Utility
    ''' <summary>
    ''' Holds only Shared members and constants, so it is used without an instance. The SUBITEM_
    ''' constants 0 to 4 equal the column indexes that CreateListColumns passes as the first
    ''' argument of each CListColumn: status, number, name, send mode and address. A change to the
    ''' column order or to these constants must be made in both places, or sub-item lookups will
    ''' read the wrong column.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>サブアイテム編集モード</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0

        ''' <summary>サブアイテムPrgKey番号</summary>
        Public Const SUBITEM_NUMBER As Integer = 1

        ''' <summary>サブアイテムPrgKey名</summary>
        Public Const SUBITEM_NAME As Integer = 2

        ''' <summary>サブアイテム送信モード</summary>
        Public Const SUBITEM_SEND_MODE As Integer = 3

        ''' <summary>サブアイテムアドレス</summary>
        Public Const SUBITEM_ADDRESS As Integer = 4

        ''' <summary>
        ''' This nested enum has the same name as the imported CEnumDefine.SendGroupType, so inside
        ''' this class an unqualified SendGroupType means this one. That is why the list builders
        ''' write DataObjectV40.Device.Common.CEnumDefine.SendGroupType in full when they compare
        ''' against a key's WhatIsMySendGroup. Here All is 0, Scan 1 and Fax 2.
        ''' </summary>
        Public Enum SendGroupType
            All = 0
            Scan = 1
            Fax = 2
        End Enum

        ''' <summary>
        ''' エラーチェック
        ''' </summary>
        ''' <param name="objProgramKey">
        ''' 対象のプログラムキーオブジェクト
        ''' </param>
        ''' <param name="strErrorResource">
        ''' 結果出力文字列
        ''' </param>
        ''' <param name="strUseBoxID">
        '''  ユーザーボックスナンバー
        ''' </param>
        ''' <returns>エラーがない場合true</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Validator(ByVal objProgramKey As Device.Address.CProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean, devDate As String) As Boolean
            ' The checks run in a fixed order, and the first one that fails ends the call with
            ' False. First comes the abbreviated-number rule through Validater. Next, only when
            ' blnDoSendTypeNoneCheck is True, comes the scan requirement for Color models. Then
            ' come the per-send-mode checks, and last the S/MIME certificate expiry for Email
            ' keys. On success it returns True with strErrorResource empty. On failure
            ' strErrorResource holds a resource key, either built by CValidateError.ToResource or
            ' a literal such as "Error_NoneSendMode".
            Dim objErrorListItem As ErrorListItem
            ' Cleared first because the argument is ByRef, so a value left by an earlier call
            ' would otherwise look like an error. Every later step decides whether the key has
            ' failed by testing this string, not a separate flag.
            strErrorResource = ""

            If strErrorResource = "" Then
                ' Validater is configured before Execute runs: the item is the abbreviated number
                ' and the status is the necessary check. These two assignments must come before
                ' Execute, because Execute is what uses them.
                Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.AbbrNo
                Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
                If Not Validater.Execute(objProgramKey) Then
                    ' Only the first entry of ErrorLists becomes the message. Any further errors
                    ' that Execute collected are not reported to the caller.
                    objErrorListItem = CType(Validater.ErrorLists(0), ErrorListItem)
                    strErrorResource = CValidateError.ToResource(objErrorListItem.ErrorStatus, objErrorListItem.ErrorFormatPatternValue)
                End If
                'エラー発生時は終了
                If strErrorResource <> "" Then
                    ' Returning here means that a key failing the abbreviated-number rule is never
                    ' tested for send mode or certificate expiry.
                    Return False
                End If
            End If

            ' 機種間コピーの場合は送信タイプはチェックしない
            If blnDoSendTypeNoneCheck Then
                ' スキャンを使用しない場合
                If objProgramKey.WhatIsMyTargetModel() = TargetModelType.Color Then
                    ' Applies only to Color models. A Color key whose scan setting is disabled
                    ' fails with "Error_ModelTypeColor" before any send-mode check runs.
                    ' Validater's item and status are pointed at the send-mode field even though
                    ' the resource key is written directly, so Validater afterwards describes this
                    ' failure rather than the earlier abbreviated-number check.
                    If objProgramKey.IsEnableScanSetting = False Then
                        Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                        strErrorResource = "Error_ModelTypeColor"
                        Return False
                    End If
                End If
            End If

            ' Only the Box and None send modes have checks here. Every other send mode passes
            ' straight on to the S/MIME step.
            Select Case objProgramKey.WhatIsMySendMode
                Case SendModeType.Box
                    ' An empty strUseBoxID skips the box check. A non-empty value goes through
                    ' CBool, so it must be text that CBool accepts, such as "True" or "False", or
                    ' the conversion throws. strErrorResource is handed to CheckNeccesaryBox and
                    ' tested right after the Select.
                    If strUseBoxID <> "" Then
                        CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                    End If
                Case SendModeType.None
                    If blnDoSendTypeNoneCheck Then 'TargetModelType= none チェック
                        ' A None key fails only when both the communication setting and the scan
                        ' setting are disabled. If either one is enabled the key passes. For
                        ' example, IsEnableCommunicationSetting False with IsEnableScanSetting
                        ' True gives no error. With blnDoSendTypeNoneCheck False this rule is
                        ' skipped entirely.
                        If Not objProgramKey.IsEnableCommunicationSetting And Not objProgramKey.IsEnableScanSetting Then
                            Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                            ' Validater is set to the same send-mode item and pattern status as in
                            ' the Color check, so both failures point at the same field.
                            strErrorResource = "Error_NoneSendMode"
                        End If
                    End If
            End Select

            'エラー発生時は終了
            If strErrorResource <> "" Then
                Return False
            End If

            ' SmimeファイルがE-Mailを選択した場合のみ、ファイル期限をチェックする
            If strErrorResource = "" Then
                ' Only Email keys are examined, and only when SmimeData equals exactly "Exist".
                ' The certificate is built from .SmimeSetting.CertData on every such call.
                If objProgramKey.WhatIsMySendMode = SendModeType.Email Then
                    With objProgramKey.SendConfiguration.AddressInfo
                        If .SmimeData = "Exist" Then
                            Dim objCertificate As New System.Security.Cryptography.X509Certificates.X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' Both sides go through CDate, which parses with the current
                                ' culture. GetExpirationDateString gives the expiry as a
                                ' local-time string in that culture, and devDate must also be text
                                ' that CDate can parse, or the call throws. The test is strictly
                                ' less-than, so a certificate expiring one day before devDate
                                ' fails, while one expiring at exactly devDate passes.
                                If CDate(objCertificate.GetExpirationDateString()) < CDate(devDate) Then
                                    Validater.ErrorItem_ABBR = Constant.Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                                    Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                objCertificate = Nothing

                            End Try
                        End If
                    End With
                End If
            End If
            'エラー発生時は終了
            If strErrorResource <> "" Then
                Return False
            End If

            ' Reached only when every step has left strErrorResource empty.
            Return True
        End Function

        ''' <summary>
        ''' Validates every key of the collection in place and returns nothing, so callers read the
        ''' outcome from each key's EditFlag afterwards. With blnDoSendTypeNoneCheck passed as
        ''' False, the abbreviated-number rule, the Box check driven by sUseBoxID and the S/MIME
        ''' expiry against devDate still run. Only the Color scan rule and the None rule are left
        ''' out.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String, ByVal devDate As String)
            Dim strErrorResource As String = ""
            For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Only entries are validated, and the send-type checks are off. A failure
                    ' marks the key OnError. Keys that pass keep their current flag, so an
                    ' earlier OnError is not cleared here. strErrorResource is reused, but
                    ' Validator clears it on every call.
                    If .IsEntry AndAlso Not Validator(objProgramKey, strErrorResource, sUseBoxID, False, devDate) Then
                        .EditFlag = EEditFlag.OnError
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' データ数をカウントする
        ''' </summary>
        ''' <param name="objProgramKeyCollection">
        ''' 対象のプログラムキーコレクション
        ''' </param>
        ''' <param name="intEntryCount">
        ''' Entry数
        ''' </param>
        ''' <param name="intEmptyCount">
        ''' Empty数
        ''' </param>
        ''' <param name="intErrorCount">
        ''' Error数
        ''' </param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As CProgramKeyCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            ' All three outputs are reset first because they are ByRef, so values the caller
            ' passes in never carry over into the counts.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' Only Appended, Modified and Registered (a key read from the device) count as entries. Every other flag, including
            ' OnError, NotRegistered and Deleted, falls into the empty count. For example, 100 slots
            ' with 3 Appended, 2 Modified and 1 OnError give 5 entries and 95 empty.
            For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    Select Case .EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                            ' Entry数カウント
                            intEntryCount += 1
                    End Select
                End With
            Next

            ' Empty数カウント
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount
        End Sub

        ''' <summary>
        ''' 送信モードリストを作成する
        ''' </summary>
        ''' <param name="strSendModeList">
        ''' 送信モードのリスト(追加項目)
        ''' </param>
        ''' <param name="objParameterInfo">
        ''' アプリケーション情報オブジェクト
        ''' </param>
        ''' <param name="strSendGroup">
        ''' 種別
        ''' </param>
        ''' <param name="objDeviceInfo">
        ''' デバイス情報オブジェクト
        ''' </param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As CParameterInfo, ByVal strSendGroup As String, ByVal objDeviceInfo As CDevice)
            ' Appends to whatever strSendModeList already holds, so items already in a non-empty
            ' array stay in front, and a Nothing array starts fresh. The calls below fix the order
            ' in which the choices appear. Starting from Nothing, a device that supports boxes
            ' gets 13 entries, and one that does not gets 12, with Abbr directly after Ifax. In
            ' both cases the last entry is an empty string.
            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
            AddSendModeList(strSendModeList, "Ftp")
            AddSendModeList(strSendModeList, "WebDav")
            AddSendModeList(strSendModeList, "Smb")
            AddSendModeList(strSendModeList, "IPAddressFax")
            AddSendModeList(strSendModeList, "SipFax")
            AddSendModeList(strSendModeList, "Ifax")

            ' Box is the only conditional choice, and it depends on IsSupportBox for the device
            ' passed in.
            If objParameterInfo.IsSupportBox(objDeviceInfo) Then
                AddSendModeList(strSendModeList, "Box")
            End If
            AddSendModeList(strSendModeList, "Abbr")
            AddSendModeList(strSendModeList, "GroupAbbr")
            AddSendModeList(strSendModeList, "None")
            ' The empty string is added like any other mode and counts toward the array's length.
            AddSendModeList(strSendModeList, "")

        End Sub

        ''' <summary>
        ''' アイテム追加ヘルパーメソッド
        ''' </summary>
        ''' <param name="strSendModeList">
        ''' 送信モードのリスト(追加項目)
        ''' </param>
        ''' <param name="strSendMode">
        ''' 送信モード
        ''' </param>
        ''' <remarks>
        ''' </remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            ' Grows the array by exactly one on every call. ReDim Preserve allocates a new array
            ' and copies the old elements into it each time. For example, an array of 3 has UBound
            ' 2, so intIndex is 3 and the array becomes 4 long with the new mode at index 3.
            If strSendModeList Is Nothing Then
                ' ReDim (0) creates a one-element array, so the first mode lands at index 0.
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                Dim intIndex As Integer = UBound(strSendModeList, 1) + 1
                ReDim Preserve strSendModeList(intIndex)
                strSendModeList(intIndex) = strSendMode
            End If
        End Sub

        ''' <summary>
        ''' 編集フラグがEdit状態かを返す
        ''' </summary>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            ' A thin wrapper: the answer comes entirely from the collection's own IsEdited.
            Return objProgramKeyCollection.IsEdited
        End Function

        ''' <summary>
        ''' いずれかのEditFlagがエラー状態かを返す
        ''' </summary>
        Public Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            ' A thin wrapper over the collection's IsError, which keeps screen code from depending
            ' on the collection directly.
            Return objProgramKeyCollection.IsError
        End Function

        ''' <summary>
        ''' Resets every key that sends to the given abbreviated number, not only the first one, and
        ''' sets each one's EditFlag from what it was before. A non-numeric strAbbrNo changes
        ''' nothing and returns at once.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String)
            If Not IsNumeric(strAbbrNo) Then
                Return
            End If
            For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' AndAlso keeps CInt away from keys in other send modes. Among Abbr keys the
                    ' numbers are compared as integers, so "007" matches a key holding "7". An
                    ' Abbr key whose AbbrNo CInt cannot convert throws out of the loop, and any
                    ' matches found before it stay reset.
                    If .WhatIsMySendMode() = SendModeType.Abbr AndAlso CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                        ' The flag is captured first so the choice below rests on the state before
                        ' the reset. A key that was Modified exists on the device and becomes
                        ' Deleted. Every other flag, OnError included, becomes NotRegistered, unlike in
                        ' DeleteProgramKey.
                        Dim oldEditFlag As EEditFlag = .EditFlag
                        ' SetDefault(False) clears the key's content. The EditFlag chosen below
                        ' comes from the value captured just before this call.
                        .SetDefault(False)
                        Select Case oldEditFlag
                            Case EEditFlag.Modified
                                .EditFlag = EEditFlag.Deleted
                            Case Else
                                .EditFlag = EEditFlag.NotRegistered
                        End Select

                    End If
                End With
            Next
        End Sub


        ''' <summary>
        ''' Answers whether any Abbr-mode key refers to the given number, using the same integer
        ''' comparison as RemoveAbbrData. Non-numeric input gives False without scanning.
        ''' </summary>
        Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String) As Boolean
            Dim Found As Boolean = False
            Try
                If Not IsNumeric(strAbbrNo) Then
                    ' GoTo leaves the Try block directly with Found still False.
                    GoTo JumpOut
                End If
                For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' The first matching key ends the scan, so duplicates are not counted.
                        If .WhatIsMySendMode() = SendModeType.Abbr AndAlso CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                            Found = True
                            GoTo JumpOut
                        End If
                    End With
                Next
            Catch ex As Exception

            Finally

            End Try
' An exception inside the loop, such as a key whose AbbrNo CInt cannot convert, is caught and
' ignored. Since a match jumps here at once, reaching the Catch means no match had been found yet.
' The result is then False even if a later key would have matched.
JumpOut:
            Return Found

        End Function
        ''' <summary>
        ''' The group-number counterpart of RemoveAbbrData: every GroupAbbr-mode key whose
        ''' GroupAbbrNo equals strGroupAbbrNo as an integer is reset. For example, "12" matches a
        ''' key holding "012". A key in Abbr mode whose AbbrNo is 12 is left alone because its send
        ''' mode differs.
        ''' </summary>
        Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String)
            If Not IsNumeric(strGroupAbbrNo) Then
                Return
            End If
            For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' A GroupAbbr key whose GroupAbbrNo CInt cannot convert throws out of the
                    ' loop, and earlier matches stay reset.
                    If .WhatIsMySendMode() = SendModeType.GroupAbbr AndAlso CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                        ' A Modified key becomes Deleted; every other flag becomes NotRegistered. The flag
                        ' is read before SetDefault resets the key.
                        Dim oldEditFlag As EEditFlag = .EditFlag
                        .SetDefault(False)
                        Select Case oldEditFlag
                            Case EEditFlag.Modified
                                .EditFlag = EEditFlag.Deleted
                            Case Else
                                .EditFlag = EEditFlag.NotRegistered
                        End Select

                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' The group-number counterpart of IsFoundLinkAbbrData, with the same rules. Non-numeric
        ''' input, or an exception before any match, gives False. The first GroupAbbr key whose
        ''' number matches as an integer gives True.
        ''' </summary>
        Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
            Dim Found As Boolean = False
            Try
                If Not IsNumeric(strGroupAbbrNo) Then
                    GoTo JumpOut
                End If
                For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode() = SendModeType.GroupAbbr AndAlso CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                            Found = True
                            GoTo JumpOut
                        End If
                    End With
                Next
            Catch ex As Exception

            Finally

            End Try
JumpOut:
            Return Found

        End Function
        ''' <summary>
        ''' 解像度リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            ' The choices depend on the key's send group: four fax resolutions for Fax, four dpi
            ' settings for Scan, and an empty list for any other group. Its scan codes have the
            ' "Dpi200x200" form, while the parameterless overload uses codes such as "200_200", so
            ' the two overloads do not produce matching values.
            Dim listItemCollection As New ArrayList()
            Select Case objProgramKey.WhatIsMySendGroup()
                Case DataObjectV40.Device.Common.CEnumDefine.SendGroupType.Fax
                    With listItemCollection
                        .Add(New CComboBoxListItem( _
                            "Normal", CResource.GetResource("FaxType_Normal")))
                        .Add(New CComboBoxListItem( _
                            "Fine", CResource.GetResource("FaxType_Fine")))
                        .Add(New CComboBoxListItem( _
                            "SuperFine", CResource.GetResource("FaxType_SuperFine")))
                        .Add(New CComboBoxListItem( _
                            "UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine")))
                    End With
                Case DataObjectV40.Device.Common.CEnumDefine.SendGroupType.Scan
                    With listItemCollection
                        .Add(New CComboBoxListItem( _
                            "Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200")))
                        .Add(New CComboBoxListItem( _
                            "Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300")))
                        .Add(New CComboBoxListItem( _
                            "Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400")))
                        .Add(New CComboBoxListItem( _
                            "Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600")))
                    End With
            End Select
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ファイル形式リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            ' Fax keys get formats chosen by send mode, Scan keys get a fixed four, and any other
            ' send group gets an empty list.
            Dim listItemCollection As New ArrayList()
            Select Case objProgramKey.WhatIsMySendGroup()
                Case DataObjectV40.Device.Common.CEnumDefine.SendGroupType.Fax
                    With listItemCollection

                        Select Case objProgramKey.WhatIsMySendMode
                            Case SendModeType.SipFax, SendModeType.IpAddressFax
                                ' For SIP and IP-address fax the target model decides: Color
                                ' offers only Pdf, and Monochrome offers only Tiff. Any other
                                ' target model adds nothing and leaves the list empty.
                                Select Case objProgramKey.WhatIsMyTargetModel
                                    Case TargetModelType.Color
                                        .Add(New CComboBoxListItem( _
                                            "Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                    Case TargetModelType.Monochrome
                                        .Add(New CComboBoxListItem( _
                                            "Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                                End Select
                            ' Internet fax offers only Tiff, whatever the target model.
                            Case SendModeType.Ifax
                                .Add(New CComboBoxListItem( _
                                    "Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                            ' Every other fax send mode offers both formats, with Pdf first.
                            Case Else
                                .Add(New CComboBoxListItem( _
                                       "Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                                .Add(New CComboBoxListItem( _
                                    "Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        End Select

                    End With
                ' Scan keys always get these four formats, whatever the send mode or target model.
                Case DataObjectV40.Device.Common.CEnumDefine.SendGroupType.Scan
                    With listItemCollection
                        .Add(New CComboBoxListItem( _
                            "Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem( _
                            "CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem( _
                            "Jpeg", CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem( _
                            "Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                    End With
            End Select
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 原稿画像リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                ' Scan keys get eight image types. Every other send group gets only the first
                ' four, in the same order. As a result, a stored TextPrintedPhoto, PrintedPhoto,
                ' Map or GenerationCopy has no matching choice for a non-Scan key.
                If objProgramKey.WhatIsMySendGroup() = DataObjectV40.Device.Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem( _
                        "Text", CResource.GetResource("OriginalImage_Text")))
                    .Add(New CComboBoxListItem( _
                        "TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                    .Add(New CComboBoxListItem( _
                        "Photo", CResource.GetResource("OriginalImage_Photo")))
                    .Add(New CComboBoxListItem( _
                        "LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                    .Add(New CComboBoxListItem( _
                        "TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                    .Add(New CComboBoxListItem( _
                        "PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                    .Add(New CComboBoxListItem( _
                        "Map", CResource.GetResource("OriginalImage_Map")))
                    .Add(New CComboBoxListItem( _
                        "GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
                Else
                    .Add(New CComboBoxListItem( _
                        "Text", CResource.GetResource("OriginalImage_Text")))
                    .Add(New CComboBoxListItem( _
                        "TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                    .Add(New CComboBoxListItem( _
                        "Photo", CResource.GetResource("OriginalImage_Photo")))
                    .Add(New CComboBoxListItem( _
                        "LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                End If
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' AutoColor選択リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem( _
                    "Grayscale", CResource.GetResource("Color_Grayscale")))
                ' Black is offered only for Scan keys. Other groups get just FullColor and
                ' Grayscale, in that order.
                If objProgramKey.WhatIsMySendGroup() = DataObjectV40.Device.Common.CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem( _
                        "Black", CResource.GetResource("Color_Black")))
                End If
            End With
            Return listItemCollection
        End Function


        ''' <summary>
        ''' 濃度リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDensityItemList() As ArrayList
            ' Nine fixed levels, from the D4 label down through N at 0 to the L4 label. The codes
            ' are not evenly spaced: 9, 6, 4, 2, 0, -2, -4, -6, -9, with steps of 2 near zero and
            ' steps of 3 at both ends. A stored value such as 3 or -5 therefore matches no choice.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "9", CResource.GetResource("Density_D4")))
                .Add(New CComboBoxListItem( _
                    "6", CResource.GetResource("Density_D3")))
                .Add(New CComboBoxListItem( _
                    "4", CResource.GetResource("Density_D2")))
                .Add(New CComboBoxListItem( _
                    "2", CResource.GetResource("Density_D1")))
                .Add(New CComboBoxListItem( _
                    "0", CResource.GetResource("Density_N")))
                .Add(New CComboBoxListItem( _
                    "-2", CResource.GetResource("Density_L1")))
                .Add(New CComboBoxListItem( _
                    "-4", CResource.GetResource("Density_L2")))
                .Add(New CComboBoxListItem( _
                    "-6", CResource.GetResource("Density_L3")))
                .Add(New CComboBoxListItem( _
                    "-9", CResource.GetResource("Density_L4")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 背景濃度リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetBackDensityItemList() As ArrayList
            ' Nine codes from -2 to 6 in steps of 1, so the range is lopsided. There are two steps
            ' on the D side of N at 0 and six on the L side.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "-2", CResource.GetResource("BackDensity_D2")))
                .Add(New CComboBoxListItem( _
                    "-1", CResource.GetResource("BackDensity_D1")))
                .Add(New CComboBoxListItem( _
                    "0", CResource.GetResource("BackDensity_N")))
                .Add(New CComboBoxListItem( _
                    "1", CResource.GetResource("BackDensity_L1")))
                .Add(New CComboBoxListItem( _
                    "2", CResource.GetResource("BackDensity_L2")))
                .Add(New CComboBoxListItem( _
                    "3", CResource.GetResource("BackDensity_L3")))
                .Add(New CComboBoxListItem( _
                    "4", CResource.GetResource("BackDensity_L4")))
                .Add(New CComboBoxListItem( _
                    "5", CResource.GetResource("BackDensity_L5")))
                .Add(New CComboBoxListItem( _
                    "6", CResource.GetResource("BackDensity_L6")))
            End With
            Return listItemCollection
        End Function


        ''' <summary>
        ''' 明度リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetBrightnessItemList() As ArrayList
            ' Nineteen codes, every integer from -9 to 9, listed from the most negative upward.
            ' The M and P in the resource suffixes follow the sign of the code.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "-9", CResource.GetResource("Brightness_M9")))
                .Add(New CComboBoxListItem( _
                    "-8", CResource.GetResource("Brightness_M8")))
                .Add(New CComboBoxListItem( _
                    "-7", CResource.GetResource("Brightness_M7")))
                .Add(New CComboBoxListItem( _
                    "-6", CResource.GetResource("Brightness_M6")))
                .Add(New CComboBoxListItem( _
                    "-5", CResource.GetResource("Brightness_M5")))
                .Add(New CComboBoxListItem( _
                    "-4", CResource.GetResource("Brightness_M4")))
                .Add(New CComboBoxListItem( _
                    "-3", CResource.GetResource("Brightness_M3")))
                .Add(New CComboBoxListItem( _
                    "-2", CResource.GetResource("Brightness_M2")))
                .Add(New CComboBoxListItem( _
                    "-1", CResource.GetResource("Brightness_M1")))
                .Add(New CComboBoxListItem( _
                    "0", CResource.GetResource("Brightness_0")))
                .Add(New CComboBoxListItem( _
                    "1", CResource.GetResource("Brightness_P1")))
                .Add(New CComboBoxListItem( _
                    "2", CResource.GetResource("Brightness_P2")))
                .Add(New CComboBoxListItem( _
                    "3", CResource.GetResource("Brightness_P3")))
                .Add(New CComboBoxListItem( _
                    "4", CResource.GetResource("Brightness_P4")))
                .Add(New CComboBoxListItem( _
                    "5", CResource.GetResource("Brightness_P5")))
                .Add(New CComboBoxListItem( _
                    "6", CResource.GetResource("Brightness_P6")))
                .Add(New CComboBoxListItem( _
                    "7", CResource.GetResource("Brightness_P7")))
                .Add(New CComboBoxListItem( _
                    "8", CResource.GetResource("Brightness_P8")))
                .Add(New CComboBoxListItem( _
                    "9", CResource.GetResource("Brightness_P9")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' シャープネスリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetSharpnessItemList() As ArrayList
            ' Seven codes in steps of 3 from -9 to 9. The resource suffixes count steps rather
            ' than code values: M3 is -9 and P1 is 3.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "-9", CResource.GetResource("Sharpness_M3")))
                .Add(New CComboBoxListItem( _
                    "-6", CResource.GetResource("Sharpness_M2")))
                .Add(New CComboBoxListItem( _
                    "-3", CResource.GetResource("Sharpness_M1")))
                .Add(New CComboBoxListItem( _
                    "0", CResource.GetResource("Sharpness_0")))
                .Add(New CComboBoxListItem( _
                    "3", CResource.GetResource("Sharpness_P1")))
                .Add(New CComboBoxListItem( _
                    "6", CResource.GetResource("Sharpness_P2")))
                .Add(New CComboBoxListItem( _
                    "9", CResource.GetResource("Sharpness_P3")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 暗号化レベルリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetEncipherLevelItemList() As ArrayList
            ' Two fixed codes, Level1 and Level3, in that order.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Level1", CResource.GetResource("EncipherLevel_Level1")))
                .Add(New CComboBoxListItem( _
                    "Level3", CResource.GetResource("EncipherLevel_Level3")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 文書変改レベルリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPermitChangeLevelItemList() As ArrayList
            ' Four fixed codes: Type1, Type2, Type3 and Type5.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Type1", CResource.GetResource("PermitChangeLevel_Type1")))
                .Add(New CComboBoxListItem( _
                    "Type2", CResource.GetResource("PermitChangeLevel_Type2")))
                .Add(New CComboBoxListItem( _
                    "Type3", CResource.GetResource("PermitChangeLevel_Type3")))
                .Add(New CComboBoxListItem( _
                    "Type5", CResource.GetResource("PermitChangeLevel_Type5")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ日付タイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampComDateTypeItemList() As ArrayList
            ' The display order 1, 4, 2, 5, 3 differs from the numeric order of the codes. Each
            ' item carries its own code, so moving these lines changes only what the user sees,
            ' never the value stored for a choice.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Date1", CResource.GetResource("DateStampComDateType1")))
                .Add(New CComboBoxListItem( _
                    "Date4", CResource.GetResource("DateStampComDateType4")))
                .Add(New CComboBoxListItem( _
                    "Date2", CResource.GetResource("DateStampComDateType2")))
                .Add(New CComboBoxListItem( _
                    "Date5", CResource.GetResource("DateStampComDateType5")))
                .Add(New CComboBoxListItem( _
                    "Date3", CResource.GetResource("DateStampComDateType3")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ時刻タイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampComTimeTypeItemList() As ArrayList
            ' Off comes first, followed by the two time formats.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Off", CResource.GetResource("DateStampComTimeTypeOff")))
                .Add(New CComboBoxListItem( _
                    "Time1", CResource.GetResource("DateStampComTimeType1")))
                .Add(New CComboBoxListItem( _
                    "Time2", CResource.GetResource("DateStampComTimeType2")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ１枚目のみ有効リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampOnly1stPageItemList() As ArrayList
            ' The codes come from CStr on a Boolean, which gives "False" and "True". The stored
            ' value for these choices is therefore the Boolean text rather than a custom code.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("DateStampOnly1stPage_False")))
                .Add(New CComboBoxListItem( _
                    CStr(True), CResource.GetResource("DateStampOnly1stPage_True")))
            End With
            Return listItemCollection
        End Function


        ''' <summary>
        ''' 日時スタンプカラータイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampComColorTypeItemList() As ArrayList
            ' Seven colour codes with Black first. The page-stamp and stamp colour lists use the
            ' same codes with their own resource keys.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Black", CResource.GetResource("DateStampComColorBlack")))
                .Add(New CComboBoxListItem( _
                    "Red", CResource.GetResource("DateStampComColorRed")))
                .Add(New CComboBoxListItem( _
                    "Blue", CResource.GetResource("DateStampComColorBlue")))
                .Add(New CComboBoxListItem( _
                    "Green", CResource.GetResource("DateStampComColorGreen")))
                .Add(New CComboBoxListItem( _
                    "Yellow", CResource.GetResource("DateStampComColorYellow")))
                .Add(New CComboBoxListItem( _
                    "Cyan", CResource.GetResource("DateStampComColorCyan")))
                .Add(New CComboBoxListItem( _
                    "Magenta", CResource.GetResource("DateStampComColorMagenta")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ文字サイズリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampCharacterSizeItemList() As ArrayList
            ' Two point sizes, with Point8 before Point10.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Point8", CResource.GetResource("DateStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem( _
                    "Point10", CResource.GetResource("DateStampComCharacterSizePoint10")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ位置リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampPositionItemList() As ArrayList
            ' A three-by-three grid of positions, read row by row from the top and left to right
            ' within each row.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "LeftTop", CResource.GetResource("DateStampComPositionLeftTop")))
                .Add(New CComboBoxListItem( _
                    "CenterTop", CResource.GetResource("DateStampComPositionCenterTop")))
                .Add(New CComboBoxListItem( _
                    "RightTop", CResource.GetResource("DateStampComPositionRightTop")))
                .Add(New CComboBoxListItem( _
                    "LeftCenter", CResource.GetResource("DateStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem( _
                    "CenterCenter", CResource.GetResource("DateStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem( _
                    "RightCenter", CResource.GetResource("DateStampComPositionRightCenter")))
                .Add(New CComboBoxListItem( _
                    "LeftBottom", CResource.GetResource("DateStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem( _
                    "CenterBottom", CResource.GetResource("DateStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem( _
                    "RightBottom", CResource.GetResource("DateStampComPositionRightBottom")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ印字方向(横)リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampHorizontalDirectionItemList() As ArrayList
            ' The no-direction choice is coded with CStr(False), which is "False", rather than a
            ' word such as None. Left and Right follow it.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("DateStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem( _
                    "Left", CResource.GetResource("DateStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem( _
                    "Right", CResource.GetResource("DateStampComHorizontalDirectionRight")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 日時スタンプ印字方向(縦)リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetDateStampVerticalDirectionItemList() As ArrayList
            ' Coded the same way as the horizontal list: "False" for no direction, then Top and
            ' Bottom.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("DateStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem( _
                    "Top", CResource.GetResource("DateStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem( _
                    "Bottom", CResource.GetResource("DateStampComHorizontalDirectionBottom")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプ印字開始リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampStartPrintItemList() As ArrayList
            ' Boolean codes again: "False" for the page choice and "True" for the chapter choice.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("PageStampStartPage")))
                .Add(New CComboBoxListItem( _
                    CStr(True), CResource.GetResource("PageStampStartChapter")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプタイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampTypeItemList() As ArrayList
            ' Uses the same 1, 4, 2, 5, 3 display order as the date-stamp date types, with Page
            ' codes.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Page1", CResource.GetResource("PageStampComDatePage1")))
                .Add(New CComboBoxListItem( _
                    "Page4", CResource.GetResource("PageStampComDatePage4")))
                .Add(New CComboBoxListItem( _
                    "Page2", CResource.GetResource("PageStampComDatePage2")))
                .Add(New CComboBoxListItem( _
                    "Page5", CResource.GetResource("PageStampComDatePage5")))
                .Add(New CComboBoxListItem( _
                    "Page3", CResource.GetResource("PageStampComDatePage3")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプ表紙ページリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampCoverItemList() As ArrayList
            ' Three codes, On, FrontOff and None, in that order.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "On", CResource.GetResource("PageStampComStampCoverOn")))
                .Add(New CComboBoxListItem( _
                    "FrontOff", CResource.GetResource("PageStampComStampCoverFrontOff")))
                .Add(New CComboBoxListItem( _
                    "None", CResource.GetResource("PageStampComStampCoverNone")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプコピー挿入リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampCopyInsertItemList() As ArrayList
            ' Three codes, On, Off and Skip, in that order.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "On", CResource.GetResource("PageStampComStampCopyInsertOn")))
                .Add(New CComboBoxListItem( _
                    "Off", CResource.GetResource("PageStampComStampCopyInsertOff")))
                .Add(New CComboBoxListItem( _
                    "Skip", CResource.GetResource("PageStampComStampCopyInsertSkip")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプカラータイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampComColorTypeItemList() As ArrayList
            ' The same seven colour codes as the date stamp, paired with page-stamp resource keys.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Black", CResource.GetResource("PageStampComColorBlack")))
                .Add(New CComboBoxListItem( _
                    "Red", CResource.GetResource("PageStampComColorRed")))
                .Add(New CComboBoxListItem( _
                    "Blue", CResource.GetResource("PageStampComColorBlue")))
                .Add(New CComboBoxListItem( _
                    "Green", CResource.GetResource("PageStampComColorGreen")))
                .Add(New CComboBoxListItem( _
                    "Yellow", CResource.GetResource("PageStampComColorYellow")))
                .Add(New CComboBoxListItem( _
                    "Cyan", CResource.GetResource("PageStampComColorCyan")))
                .Add(New CComboBoxListItem( _
                    "Magenta", CResource.GetResource("PageStampComColorMagenta")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプ文字サイズリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampCharacterSizeItemList() As ArrayList
            ' The same two point-size codes as the date stamp, with page-stamp resource keys.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Point8", CResource.GetResource("PageStampComCharacterSizePoint8")))
                .Add(New CComboBoxListItem( _
                    "Point10", CResource.GetResource("PageStampComCharacterSizePoint10")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプ位置リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampPositionItemList() As ArrayList
            ' The same nine grid codes as the date-stamp position list, in the same row-by-row
            ' order.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "LeftTop", CResource.GetResource("PageStampComPositionLeftTop")))
                .Add(New CComboBoxListItem( _
                    "CenterTop", CResource.GetResource("PageStampComPositionCenterTop")))
                .Add(New CComboBoxListItem( _
                    "RightTop", CResource.GetResource("PageStampComPositionRightTop")))
                .Add(New CComboBoxListItem( _
                    "LeftCenter", CResource.GetResource("PageStampComPositionLeftCenter")))
                .Add(New CComboBoxListItem( _
                    "CenterCenter", CResource.GetResource("PageStampComPositionCenterCenter")))
                .Add(New CComboBoxListItem( _
                    "RightCenter", CResource.GetResource("PageStampComPositionRightCenter")))
                .Add(New CComboBoxListItem( _
                    "LeftBottom", CResource.GetResource("PageStampComPositionLeftBottom")))
                .Add(New CComboBoxListItem( _
                    "CenterBottom", CResource.GetResource("PageStampComPositionCenterBottom")))
                .Add(New CComboBoxListItem( _
                    "RightBottom", CResource.GetResource("PageStampComPositionRightBottom")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプ印字方向(横)リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampHorizontalDirectionItemList() As ArrayList
            ' "False" stands for no horizontal direction, as in the date-stamp list.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("PageStampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem( _
                    "Left", CResource.GetResource("PageStampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem( _
                    "Right", CResource.GetResource("PageStampComHorizontalDirectionRight")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' ページスタンプ印字方向(縦)リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPageStampVerticalDirectionItemList() As ArrayList
            ' "False" stands for no vertical direction, followed by Top and Bottom.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("PageStampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem( _
                    "Top", CResource.GetResource("PageStampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem( _
                    "Bottom", CResource.GetResource("PageStampComHorizontalDirectionBottom")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプタイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampTypeItemList() As ArrayList
            ' Eight fixed codes, Stamp1 to Stamp8, in numeric order.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Stamp1", CResource.GetResource("StampComStampTypeStamp1")))
                .Add(New CComboBoxListItem( _
                    "Stamp2", CResource.GetResource("StampComStampTypeStamp2")))
                .Add(New CComboBoxListItem( _
                    "Stamp3", CResource.GetResource("StampComStampTypeStamp3")))
                .Add(New CComboBoxListItem( _
                    "Stamp4", CResource.GetResource("StampComStampTypeStamp4")))
                .Add(New CComboBoxListItem( _
                    "Stamp5", CResource.GetResource("StampComStampTypeStamp5")))
                .Add(New CComboBoxListItem( _
                    "Stamp6", CResource.GetResource("StampComStampTypeStamp6")))
                .Add(New CComboBoxListItem( _
                    "Stamp7", CResource.GetResource("StampComStampTypeStamp7")))
                .Add(New CComboBoxListItem( _
                    "Stamp8", CResource.GetResource("StampComStampTypeStamp8")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプカラータイプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampComColorTypeItemList() As ArrayList
            ' The same seven colour codes as the other stamp lists.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Black", CResource.GetResource("StampComColorBlack")))
                .Add(New CComboBoxListItem( _
                    "Red", CResource.GetResource("StampComColorRed")))
                .Add(New CComboBoxListItem( _
                    "Blue", CResource.GetResource("StampComColorBlue")))
                .Add(New CComboBoxListItem( _
                    "Green", CResource.GetResource("StampComColorGreen")))
                .Add(New CComboBoxListItem( _
                    "Yellow", CResource.GetResource("StampComColorYellow")))
                .Add(New CComboBoxListItem( _
                    "Cyan", CResource.GetResource("StampComColorCyan")))
                .Add(New CComboBoxListItem( _
                    "Magenta", CResource.GetResource("StampComColorMagenta")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプ１枚目のみ有効リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampOnly1stPageItemList() As ArrayList
            ' Boolean codes "False" and "True", produced by CStr as in the date-stamp list.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("StampOnly1stPage_False")))
                .Add(New CComboBoxListItem( _
                    CStr(True), CResource.GetResource("StampOnly1stPage_True")))
            End With
            Return listItemCollection
        End Function


        ''' <summary>
        ''' スタンプ文字サイズリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampCharacterSizeItemList() As ArrayList
            ' Unlike the date and page stamps, which use point sizes, this stamp uses Large and
            ' Small.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Large", CResource.GetResource("StampComCharacterSizeLarge")))
                .Add(New CComboBoxListItem( _
                    "Small", CResource.GetResource("StampComCharacterSizeSmall")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプ位置リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampPositionItemList() As ArrayList
            ' The same nine grid codes, with stamp resource keys.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "LeftTop", CResource.GetResource("StampComPositionLeftTop")))
                .Add(New CComboBoxListItem( _
                    "CenterTop", CResource.GetResource("StampComPositionCenterTop")))
                .Add(New CComboBoxListItem( _
                    "RightTop", CResource.GetResource("StampComPositionRightTop")))
                .Add(New CComboBoxListItem( _
                    "LeftCenter", CResource.GetResource("StampComPositionLeftCenter")))
                .Add(New CComboBoxListItem( _
                    "CenterCenter", CResource.GetResource("StampComPositionCenterCenter")))
                .Add(New CComboBoxListItem( _
                    "RightCenter", CResource.GetResource("StampComPositionRightCenter")))
                .Add(New CComboBoxListItem( _
                    "LeftBottom", CResource.GetResource("StampComPositionLeftBottom")))
                .Add(New CComboBoxListItem( _
                    "CenterBottom", CResource.GetResource("StampComPositionCenterBottom")))
                .Add(New CComboBoxListItem( _
                    "RightBottom", CResource.GetResource("StampComPositionRightBottom")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプ印字方向(横)リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampHorizontalDirectionItemList() As ArrayList
            ' "False" stands for no horizontal direction, followed by Left and Right.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("StampComHorizontalDirectionNone")))
                .Add(New CComboBoxListItem( _
                    "Left", CResource.GetResource("StampComHorizontalDirectionLeft")))
                .Add(New CComboBoxListItem( _
                    "Right", CResource.GetResource("StampComHorizontalDirectionRight")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプ印字方向(縦)リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampVerticalDirectionItemList() As ArrayList
            ' "False" stands for no vertical direction, followed by Top and Bottom.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    CStr(False), CResource.GetResource("StampComVerticalDirectionNone")))
                .Add(New CComboBoxListItem( _
                    "Top", CResource.GetResource("StampComVerticalDirectionTop")))
                .Add(New CComboBoxListItem( _
                    "Bottom", CResource.GetResource("StampComHorizontalDirectionBottom")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' スタンプタイプ選択リストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetStampTypeSelectItemList(ByVal IsEntriedUserStamp As Boolean) As ArrayList
            ' FixedStamp is always offered. UserStamp is offered only when the caller passes True,
            ' for example the result of ChkEntryUserStamp on the device's stamp file list.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "FixedStamp", CResource.GetResource("StampTypeSelectFixedStamp")))
                If IsEntriedUserStamp = True Then
                    .Add(New CComboBoxListItem( _
                        "UserStamp", CResource.GetResource("StampTypeSelectUserStamp")))
                End If

            End With
            Return listItemCollection
        End Function


        ''' <summary>
        ''' 登録済みユーザースタンプリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetRegistStampItemList(ByVal objFileListStamp As DataObjectV40.Device.AdminSetting.Permanent.CFileListStamp) As ArrayList
            ' Lists only registered stamps whose Entry text, lowered, equals lowered "True", so
            ' "True" and "TRUE" both qualify. Each item stores the DownloadFileID and shows the ID
            ' and name joined by " | ": an ID of "3" with the name "Approved" is shown as "3 |
            ' Approved" and stores "3". An empty list gives an empty result.
            Dim listItemCollection As New ArrayList()
            For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
                If objFileListStamp.RegistFileStampList.Item(i).Entry.ToLower = CStr(True).ToLower Then
                    With listItemCollection
                        Dim name As String = objFileListStamp.RegistFileStampList.Item(i).DownloadFileID + " | " + objFileListStamp.RegistFileStampList.Item(i).Name
                        .Add(New CComboBoxListItem( _
                        objFileListStamp.RegistFileStampList.Item(i).DownloadFileID, name))
                    End With
                End If
            Next

            Return listItemCollection

        End Function

        ''' <summary>
        ''' Three fixed choices in the order MixedOrigin, ZFold, LongOrigin.
        ''' </summary>
        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "MixedOrigin", CResource.GetResource("SpacialOrigin_MixedOrigin")))

                .Add(New CComboBoxListItem( _
                    "ZFold", CResource.GetResource("SpacialOrigin_Zfold")))

                .Add(New CComboBoxListItem( _
                    "LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin")))
            End With
            Return listItemCollection
        End Function


#Region "インターフェイス切り替えによる機能追加 both Import form and Export form"

        ''' <summary>
        ''' 解像度リストデータ取得（Mosel）
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetResolutionMoselItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            ' Five scan resolutions, always the same whatever the key's send group. Compared with
            ' GetResolutionItemList, this list adds Dpi200x100 and uses the _Mosel resource texts.
            Dim listItemCollection As New ArrayList()

            ' Scan
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200_Mosel")))
                .Add(New CComboBoxListItem( _
                    "Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300_Mosel")))
                .Add(New CComboBoxListItem( _
                    "Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400_Mosel")))
                .Add(New CComboBoxListItem( _
                    "Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600_Mosel")))
                .Add(New CComboBoxListItem( _
                    "Dpi200x100", CResource.GetResource("ScanType_Dpi_200_100_Mosel")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 原稿画像リストデータ取得（Mosel）
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetOriginalImageMoselItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            ' Seven image types, always the same. Compared with the Scan list of
            ' GetOriginalImageItemList, Map is the one left out.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "Text", CResource.GetResource("OriginalImage_Text")))
                .Add(New CComboBoxListItem( _
                    "TextPhoto", CResource.GetResource("OriginalImage_TextPhoto")))
                .Add(New CComboBoxListItem( _
                    "Photo", CResource.GetResource("OriginalImage_Photo")))
                .Add(New CComboBoxListItem( _
                    "LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal")))
                .Add(New CComboBoxListItem( _
                    "TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto")))
                .Add(New CComboBoxListItem( _
                    "PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto")))
                .Add(New CComboBoxListItem( _
                    "GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' AutoColor選択リストデータ取得（Mosel）
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetAutoColorMoselItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            ' All three colour modes, Black included, whatever the send group.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                .Add(New CComboBoxListItem( _
                    "FullColor", CResource.GetResource("Color_FullColor")))
                .Add(New CComboBoxListItem( _
                    "Grayscale", CResource.GetResource("Color_Grayscale")))
                .Add(New CComboBoxListItem( _
                    "Black", CResource.GetResource("Color_Black")))

            End With
            Return listItemCollection
        End Function


        ''' <summary>
        ''' ファイル形式リストデータ取得 （Mosel）
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetFileFormatMoselItemList(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey, ByVal isCompactXPS As Boolean) As ArrayList
            ' SIP and IP-address fax get Pdf, Tiff and Xps. Every other send mode gets five
            ' formats, plus CompactXps only when isCompactXPS is True. For example, an Email key
            ' with isCompactXPS True gets six items ending in CompactXps, and with False it gets
            ' five ending in Xps.
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                Select Case objProgramKey.WhatIsMySendMode
                    Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.SipFax, SendModeType.IpAddressFax
                        .Add(New CComboBoxListItem( _
                            "Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem( _
                            "Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        .Add(New CComboBoxListItem( _
                            "Xps", CResource.GetResource("ScanFaxType_Xps")))
                    Case Else
                        '・以下の項目を選択可能とする
                        '　・Pdf
                        '　・Compact Pdf
                        '　・Jpeg
                        '　・Tiff
                        '　・Xps
                        .Add(New CComboBoxListItem( _
                            "Pdf", CResource.GetResource("ScanFaxType_Pdf")))
                        .Add(New CComboBoxListItem( _
                            "CompactPdf", CResource.GetResource("ScanType_CompactPdf")))
                        .Add(New CComboBoxListItem( _
                            "Jpeg", CResource.GetResource("ScanType_Jpeg")))
                        .Add(New CComboBoxListItem( _
                            "Tiff", CResource.GetResource("FaxIfaxType_Tiff")))
                        .Add(New CComboBoxListItem( _
                            "Xps", CResource.GetResource("ScanFaxType_Xps")))
                        If isCompactXPS Then
                            .Add(New CComboBoxListItem( _
                                "CompactXps", CResource.GetResource("ScanFaxType_Compact_Xps")))
                        End If

                End Select
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' PDFの結合単位リストデータ取得（Mosel）
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPdfMergeTypeItemList() As ArrayList
            ' Two fixed merge units, Image then Character.
            Dim listItemCollection As New ArrayList()
            With listItemCollection

                .Add(New CComboBoxListItem( _
                    "Image", CResource.GetResource("PdfMergeType_Image")))

                .Add(New CComboBoxListItem( _
                    "Character", CResource.GetResource("PdfMergeType_Character")))
            End With
            Return listItemCollection
        End Function

        ''' <summary>
        ''' 用紙サイズリストデータ取得
        ''' </summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice, ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey) As ArrayList
            ' The list grows in three stages: 14 fixed sizes, then at most one Fls entry chosen by
            ' the device's WhatIsMyFoolsCap, then extra sizes for the Japan, NorthAmerica or
            ' Europe market areas. For example, a NorthAmerica device whose WhatIsMyFoolsCap
            ' returns Fls2 gets 14 + 1 + 3 = 18 items. A device in another area with no matching
            ' Fls value gets just the 14.
            Dim listItemCollection As New ArrayList()
            With listItemCollection

                .Add(New CComboBoxListItem( _
                    "A3", CResource.GetResource("SizeCode_A3")))

                .Add(New CComboBoxListItem( _
                    "B4", CResource.GetResource("SizeCode_B4")))

                .Add(New CComboBoxListItem( _
                    "A4", CResource.GetResource("SizeCode_A4")))

                .Add(New CComboBoxListItem( _
                    "B5", CResource.GetResource("SizeCode_B5")))

                .Add(New CComboBoxListItem( _
                    "A5", CResource.GetResource("SizeCode_A5")))

                .Add(New CComboBoxListItem( _
                    "B6", CResource.GetResource("SizeCode_B6")))

                .Add(New CComboBoxListItem( _
                    "A6", CResource.GetResource("SizeCode_A6")))

                .Add(New CComboBoxListItem( _
                    "In11x17", CResource.GetResource("SizeCode_In11x17")))

                .Add(New CComboBoxListItem( _
                    "In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14")))

                .Add(New CComboBoxListItem( _
                    "In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11")))

                .Add(New CComboBoxListItem( _
                    "In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2")))

                .Add(New CComboBoxListItem( _
                    "In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2")))

                .Add(New CComboBoxListItem( _
                    "8K_3", CResource.GetResource("SizeCode_8K_3")))

                .Add(New CComboBoxListItem( _
                    "16K_3", CResource.GetResource("SizeCode_16K_3")))

                ' At most one case can match. A value outside Fls1 to Fls6 adds no entry.
                Select Case objDeviceInfo.WhatIsMyFoolsCap
                    Case FoolsCapType.Fls1
                        .Add(New CComboBoxListItem( _
                            "Fls1", CResource.GetResource("SizeCode_Fls1")))
                    Case FoolsCapType.Fls2
                        .Add(New CComboBoxListItem( _
                            "Fls2", CResource.GetResource("SizeCode_Fls2")))
                    Case FoolsCapType.Fls3
                        .Add(New CComboBoxListItem( _
                            "Fls3", CResource.GetResource("SizeCode_Fls3")))
                    Case FoolsCapType.Fls4
                        .Add(New CComboBoxListItem( _
                            "Fls4", CResource.GetResource("SizeCode_Fls4")))
                    Case FoolsCapType.Fls5
                        .Add(New CComboBoxListItem( _
                            "Fls5", CResource.GetResource("SizeCode_Fls5")))
                    Case FoolsCapType.Fls6
                        .Add(New CComboBoxListItem( _
                            "Fls6", CResource.GetResource("SizeCode_Fls6")))
                End Select

                ' Japan and NorthAmerica add three sizes each and Europe adds four, all placed
                ' after the fixed and Fls sizes. Any other market area adds none.
                Select Case objDeviceInfo.WhatIsMyMarketArea()
                    ' Asian
                    Case MarketAreaType.Japan
                        .Add(New CComboBoxListItem( _
                            "JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard")))
                        .Add(New CComboBoxListItem( _
                            "PhotoE", CResource.GetResource("SizeCode_PhotoE")))
                        .Add(New CComboBoxListItem( _
                            "PhotoL", CResource.GetResource("SizeCode_PhotoL")))

                        ' North America
                    Case MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem( _
                            "In4x6", CResource.GetResource("SizeCode_In4x6")))
                        .Add(New CComboBoxListItem( _
                            "In3x5", CResource.GetResource("SizeCode_In3x5")))
                        .Add(New CComboBoxListItem( _
                            "In225x325", CResource.GetResource("SizeCode_In225x325")))

                        ' European
                    Case MarketAreaType.Europe
                        .Add(New CComboBoxListItem( _
                            "PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6")))
                        .Add(New CComboBoxListItem( _
                            "9x13", CResource.GetResource("SizeCode_9x13")))
                        .Add(New CComboBoxListItem( _
                            "10x15", CResource.GetResource("SizeCode_10x15")))
                        .Add(New CComboBoxListItem( _
                            "13x18", CResource.GetResource("SizeCode_13x18")))
                End Select

            End With


            Return listItemCollection
        End Function
#End Region

#Region "元画面を参考"

        ''' <summary>
        ''' 一覧カラムを作成する
        ''' </summary>
        ''' <returns>作成した一覧カラムのコレクション</returns>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            ' Builds the five columns with index arguments 0 to 4, each paired with a resource
            ' header and a fixed width. The widths are 65, 40, 150 and 55, and the address column
            ' is given -2 instead of a pixel count. A new collection is returned on each call, so
            ' changes to one result do not affect another.
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_ProgramKeyName"), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_SendMode"), 55, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(4, CResource.GetResource("ListColumn_Address"), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' カラム設定をリセットする
        ''' </summary>
        ''' <param name="objListColumnCollection">再設定するカラムのコレクション</param>
        ''' <param name="lstView">再設定するリスト</param>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            ' ListView.Clear removes every item as well as every column, so after this call the
            ' list is empty and its rows must be added again. The columns are then rebuilt in the
            ' collection's order, each through its own AddColumn.
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

        ''' <summary>
        ''' コレクションの各アイテムの値を初期化する
        ''' </summary>
        ''' <param name="objProgramKeyCollection">初期化するコレクション</param>
        ''' <remarks>Import/ExportForm_Load</remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection)
            ' Fixes up every key in place. Keys that do not exist get the scan and fax defaults.
            ' Existing keys keep their settings, except that an empty or zero original size
            ' becomes 30, and an empty or zero zoom becomes 1, each axis checked on its own. Every
            ' key, existing or not, then has an FTP port of "0" replaced by 21 and a WebDAV port
            ' of "0" replaced by 80.
            For Each objProgramKey As DataObjectV40.Device.Address.CProgramKey In objProgramKeyCollection
                If objProgramKey.IsExist = False Then

                    SetDefaultValue_ScanFax(objProgramKey)
                Else
                    With objProgramKey.ScanConfiguration.OriginalSize.Dimension
                        ' The empty test comes before CDbl, so the conversion never sees an empty
                        ' string. Any other text that CDbl cannot convert still throws. For
                        ' example, X of "0.0" becomes "30", while X of "12.5" is kept.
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
                    ' The same rule applies to zoom, with 1 as the fallback. For example, Y of "0"
                    ' becomes "1", while X of "2" is left alone.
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
                    ' Only the exact text "0" is replaced. A port of "00" or an empty port is left
                    ' as it is.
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
        ''' デフォルト値を元にプログラムキーの値を変更する
        ''' </summary>
        ''' <param name="objProgramKey">処理を実行するプログラムキー</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub SettingDefault(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey)

            ' Name, send group, send mode and network fax model are read before SetDefault(False)
            ' and written back after it. A reset key therefore keeps these four fields while the
            ' rest return to defaults. DeleteProgramKey relies on this: it empties Name before
            ' calling, so the empty name is what gets restored.
            Dim strName As String = objProgramKey.Name ' 設定前のNameを保存
            Dim strGroup As String = objProgramKey.SendConfiguration.SendGroup ' Scan/Fax
            Dim strSendMode As String = objProgramKey.SendConfiguration.AddressInfo.SendMode ' Email/Ftp/Smb/...
            Dim strNetModel As String = objProgramKey.FaxConfiguration.NetworkFaxMode.Model
            ' プログラムキーの値を変更
            With objProgramKey
                .SetDefault(False)
                .Name = strName ' デフォルト設定後にNameを戻す
                With .SendConfiguration
                    .SendGroup = strGroup ' set Scan/Fax
                    .AddressInfo.SendMode = strSendMode ' set Email/Ftp/Smb/...
                End With
                .FaxConfiguration.NetworkFaxMode.Model = strNetModel
            End With

            ' The four fields are restored before SetDefaultValue_ScanFax, which branches on this
            ' key's WhatIsMySendMode and WhatIsMyTargetModel. The licence defaults are applied
            ' last.
            SetDefaultValue_ScanFax(objProgramKey)
            SetDefaultValue_Reffer(objProgramKey)
        End Sub


        ''' <summary>
        ''' 参照ライセンス情報のデフォルト値を設定します。
        ''' </summary>
        ''' <param name="objProgramKey">
        ''' デフォルト値を設定するプログラムキー
        ''' </param>
        Public Shared Sub SetDefaultValue_Reffer(objProgramKey As DataObjectV40.Device.Address.CProgramKey)
            ' Delegates to the ReferLicence object's own SetDefault. No other part of the key is
            ' touched.
            objProgramKey.ReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' Scan/Fax情報のデフォルト値を設定します。
        ''' </summary>
        ''' <param name="objProgramKey">
        ''' デフォルト値を設定するプログラムキー
        ''' </param>
        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey)
            ' The defaults are prepared on a fresh CProgramKey and then moved across. The target's
            ' ScanConfiguration is replaced as a whole by the result of Copy on the fresh key's
            ' configuration, so every other scan field also takes the fresh key's initial value.
            ' The target's ColorInfo is replaced only in the non-Color SIP and IP-address fax
            ' branch, and it is kept in every other case.
            With New DataObjectV40.Device.Address.CProgramKey
                ' 原稿画像は"TextPrintedPhoto"
                .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"
                ' The 30 by 30 original size matches the fallback that SettingDefaultCollection
                ' applies to empty or zero sizes.
                .ScanConfiguration.OriginalSize.Dimension.X = "30"
                .ScanConfiguration.OriginalSize.Dimension.Y = "30"
                ' 送信モードによって黒色・PDFを切り替え
                Select Case objProgramKey.WhatIsMySendMode
                    Case SendModeType.SipFax, SendModeType.IpAddressFax
                        '2010/07/02 iOpPh No.24追加に伴う設定
                        Select Case objProgramKey.WhatIsMyTargetModel()
                            ' Both branches set Pdf. They differ only in colour handling.
                            Case TargetModelType.Color
                                .ScanConfiguration.FileFormat = "Pdf"
                            Case Else
                                .ScanConfiguration.FileFormat = "Pdf"
                                ' For any target model other than Color, automatic colour is
                                ' turned off and Black is forced. That ColorInfo is then passed
                                ' through Copy and assigned to the target key.
                                .JobCommonConfiguration.ColorInfo.IsAutoInfo = False
                                .JobCommonConfiguration.ColorInfo.Mode = "Black"
                                objProgramKey.JobCommonConfiguration.ColorInfo = .JobCommonConfiguration.ColorInfo.Copy
                        End Select


                    Case Else
                        .ScanConfiguration.FileFormat = "Pdf"
                End Select
                ' This runs for every send mode, so the scan defaults are applied whichever branch
                ' was taken.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy
            End With

        End Sub

        ''' <summary>
        ''' プログラムキーの編集フラグを変更する
        ''' </summary>
        ''' <param name="objProgramKey">編集フラグを変更するプログラムキー</param>
        ''' <remarks>Data</remarks>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As DataObjectV40.Device.Address.CProgramKey)
            With objProgramKey
                ' Keys only added or imported become NotRegistered. Keys marked Modified, OnError or
                ' OnErrorDuplicate become Deleted. Any other flag, such as an existing NotRegistered or
                ' Deleted, is left as it is.
                Select Case .EditFlag
                    Case EEditFlag.Appended, EEditFlag.Appended
                        .EditFlag = EEditFlag.NotRegistered
                    Case EEditFlag.Modified
                        .EditFlag = EEditFlag.Deleted
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        .EditFlag = EEditFlag.Deleted
                End Select
                ' 対象キーの内容を削除
                .Name = ""
                ' Name is emptied before the call because SettingDefault saves and restores the
                ' name. The key therefore ends up with an empty name and default settings, while
                ' keeping its send group, send mode and network fax model.
                SettingDefault(objProgramKey)
            End With


        End Sub

        ''' <summary>圧縮リストデータ取得</summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetCompressionItemList() As ArrayList
            ' Three fixed compression codes, MMR, MR and MH, in that order.
            Dim listItemCollection As New ArrayList()

            With listItemCollection

                .Add(New CComboBoxListItem( _
                    "MMR", CResource.GetResource("Ifax_Resolution_Mmr")))
                .Add(New CComboBoxListItem( _
                    "MR", CResource.GetResource("Ifax_Resolution_Mr")))
                .Add(New CComboBoxListItem( _
                    "MH", CResource.GetResource("Ifax_Resolution_Mh")))
            End With

            Return listItemCollection
        End Function

        ''' <summary>用紙サイズリストデータ取得</summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPaperSizeItemList() As ArrayList
            ' The parameterless overload: only A3, B4 and A4 with the metric labels, whatever the
            ' device.
            Dim listItemCollection As New ArrayList()

            With listItemCollection

                .Add(New CComboBoxListItem( _
                    "A3", CResource.GetResource("Ifax_Paper_A3")))
                .Add(New CComboBoxListItem( _
                    "B4", CResource.GetResource("Ifax_Paper_B4")))
                .Add(New CComboBoxListItem( _
                    "A4", CResource.GetResource("Ifax_Paper_A4")))
            End With

            Return listItemCollection
        End Function

        ''' <summary>用紙サイズリストデータ取得</summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice) As ArrayList
            Dim listItemCollection As New ArrayList()
            With listItemCollection
                ' The stored codes stay A3, B4 and A4 in every market area, and only the labels
                ' change. For NorthAmerica, the Ledger label stores A3, Legal stores B4 and Letter
                ' stores A4.
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case MarketAreaType.NorthAmerica
                        .Add(New CComboBoxListItem( _
                            "A3", CResource.GetResource("Ifax_Paper_Ledger")))
                        .Add(New CComboBoxListItem( _
                            "B4", CResource.GetResource("Ifax_Paper_Legal")))
                        .Add(New CComboBoxListItem( _
                            "A4", CResource.GetResource("Ifax_Paper_Letter")))
                    Case Else
                        .Add(New CComboBoxListItem( _
                            "A3", CResource.GetResource("Ifax_Paper_A3")))
                        .Add(New CComboBoxListItem( _
                            "B4", CResource.GetResource("Ifax_Paper_B4")))
                        .Add(New CComboBoxListItem( _
                            "A4", CResource.GetResource("Ifax_Paper_A4")))
                End Select
            End With

            Return listItemCollection
        End Function

        ''' <summary>解像度リストデータ取得</summary>
        ''' <returns>リストアイテム格納済ArrayList</returns>
        Public Shared Function GetResolutionItemList() As ArrayList
            ' Four resolution codes in underscore form, such as "600_600", listed from highest to
            ' lowest. They are not the "Dpi600x600" codes of the overload that takes a key.
            Dim listItemCollection As New ArrayList()

            With listItemCollection

                .Add(New CComboBoxListItem( _
                    "600_600", CResource.GetResource("Ifax_Compression_600_600")))
                .Add(New CComboBoxListItem( _
                    "400_400", CResource.GetResource("Ifax_Compression_400_400")))
                .Add(New CComboBoxListItem( _
                    "200_200", CResource.GetResource("Ifax_Compression_200_200")))
                .Add(New CComboBoxListItem( _
                    "200_100", CResource.GetResource("Ifax_Compression_200_100")))
            End With

            Return listItemCollection
        End Function

        ''' <summary>
        ''' 登録済みユーザースタンプの有無をチェックする
        ''' </summary>
        ''' <returns>有の場合は、True。無の場合はFalseを返す。</returns>
        Public Shared Function ChkEntryUserStamp(ByVal objFileListStamp As DataObjectV40.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            ' Becomes True at the first registered stamp whose Entry does not equal False. After
            ' that, the guard keeps any later entry from turning it back to False, although the
            ' loop still visits them all. An empty list gives False.
            Dim IsEntryUserStamp As Boolean = False
            For i As Integer = 0 To objFileListStamp.RegistFileStampList.Count - 1
                If IsEntryUserStamp = False Then
                    If objFileListStamp.RegistFileStampList.Item(i).Entry = False Then
                        IsEntryUserStamp = False
                    Else
                        IsEntryUserStamp = True
                    End If
                End If
            Next
            Return IsEntryUserStamp
        End Function

        ''' <summary>
        ''' ヘッダーフッターのスタンプの有無をチェックする
        ''' </summary>
        ''' <returns>On：True, それ以外はすべてFalse</returns>
        Public Shared Function ChkEntryHeaderFooterStamp(ByVal objHeaderFooterStamp As DataObjectV40.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
            ' True when at least one header or footer stamp has Enable equal to "On". Entries that
            ' are not "On" leave the result unchanged, so the order of the list does not matter
            ' and an empty list gives False.
            Dim IsEntriedHeaderFooterStamp As Boolean = False
            For i As Integer = 0 To objHeaderFooterStamp.HeaderFooterStampList.Count - 1
                If objHeaderFooterStamp.HeaderFooterStampList(i).Enable = "On" Then
                    If IsEntriedHeaderFooterStamp = False Then
                    End If
                    IsEntriedHeaderFooterStamp = True
                Else
                    IsEntriedHeaderFooterStamp = IsEntriedHeaderFooterStamp Or False
                End If
            Next
            Return IsEntriedHeaderFooterStamp
        End Function

        ''' <summary>
        ''' 機種間コピー(Scan/Fax)で貼り付ける。すなわちMonoモデルのデータをColorモデルに貼り付けることを想定している
        ''' </summary>
        ''' <param name="objClipProgramKeyCollection"></param>
        ''' <returns>貼り付けができるデータのCollection：CProgramKeyCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipProgramKeyCollection As DataObjectV40.Device.Address.CProgramKeyCollection, ByVal objMyDeviceInfo As DataObjectV40.CDevice, ByVal objParameterInfo As GUI.CParameterInfo) As DataObjectV40.Device.Address.CProgramKeyCollection
            ' Filters clipboard keys for pasting onto this device. Ifax, SIP fax, IP-address fax
            ' and WebDAV keys are kept only when objParameterInfo says the device supports that
            ' mode, and keys in any other send mode are always kept. Dropped keys leave no gap, so
            ' the result can be shorter than the input. For example, Email, Ifax and WebDav keys
            ' pasted onto a device with WebDAV but not Ifax support give two keys, Email then
            ' WebDav.
            Dim objPasteEnableProgramKeyCollection As New DataObjectV40.Device.Address.CProgramKeyCollection
            Dim objPasteEnableProgramKey As DataObjectV40.Device.Address.CProgramKey
            For Each objCurProgramKey As DataObjectV40.Device.Address.CProgramKey In objClipProgramKeyCollection
                ' Reset on each pass, so a key dropped for an unsupported mode does not re-add the
                ' key kept on the previous pass.
                objPasteEnableProgramKey = Nothing
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction
                    Select Case objCurProgramKey.WhatIsMySendMode
                        Case SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objPasteEnableProgramKey = objCurProgramKey.Copy
                            End If
                        Case SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objPasteEnableProgramKey = objCurProgramKey.Copy
                            End If
                        Case SendModeType.IpAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objPasteEnableProgramKey = objCurProgramKey.Copy
                            End If
                        Case SendModeType.WebDav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objPasteEnableProgramKey = objCurProgramKey.Copy
                            End If
                        Case Else
                            objPasteEnableProgramKey = objCurProgramKey.Copy
                    End Select


                    If Not objPasteEnableProgramKey Is Nothing Then
                        ' What goes into the result is the return of Copy on the kept key, never
                        ' objCurProgramKey itself.
                        objPasteEnableProgramKeyCollection.Add(objPasteEnableProgramKey.Copy)
                    End If
                End With
            Next

            ' A new collection is returned even when no key qualifies, so callers get an empty
            ' collection rather than Nothing.
            Return objPasteEnableProgramKeyCollection

        End Function

#End Region


    End Class

End Namespace
