' Static helpers for a device's numbered address entries, here called dial entries. They validate
' entries, count used and free slots, place pasted or imported entries into free slots, filter
' clipboard entries against what the target device supports, and keep groups and program keys
' consistent when an entry's send method changes. Validator is the shared check:
' ImportDataValidator and both AddressAbbr overloads call it and flag failing entries by setting
' EditFlag to OnError, and DataCount and EmptyDataCount classify entries by that same EditFlag.
' GetPasteEnableData filters clipboard entries into a new collection, while AddressAbbr fills only
' NotRegistered slots and moves a start row forward so that each slot is filled once. The column
' constants give the list-view subitem order that CreateListColumns builds and ResetListColumns
' re-applies.
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl

Namespace Utility

    ''' <summary>
    ''' 概要 : 2ndで使用するDialName関連を行うクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr
        Inherits CommonBase
        ''' <summary>
        ''' 1:編集モード
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' 2:ダイヤル番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' <summary>
        ''' 3:ダイヤル名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_NAME As Integer = 2
        ''' <summary>
        ''' 4:送信方法
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_SEND_MODE As Integer = 3
        ''' <summary>
        ''' 5:宛先
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_ADDRESS As Integer = 4
        ''' <summary>
        ''' 6:よく使う宛先
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_WELL_USE As Integer = 5
        ''' <summary>
        ''' 7:検索キー
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

        ''' <summary>
        ''' DialNameのvalidate
        ''' </summary>
        ''' <param name="objAbbr">Abbr情報</param>
        ''' <param name="strErrorResource">エラーリソース</param>
        ''' <returns>True：正常  False：異常</returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByVal objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean) As Boolean
            'エラーリソースを設定
            strErrorResource = ""

            ' Send-mode specific pre-checks run first. The check routines write any failure into
            ' strErrorResource, and every later stage runs only while it is still empty, so the
            ' first failure found is the one reported.
            Select Case objAbbr.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box
                    ' The box check is skipped for an empty strUseBoxID. Otherwise the string goes
                    ' through CBool, so it must read as a Boolean, such as the Boolean.TrueString
                    ' that AddressAbbr passes.
                    If strUseBoxID <> "" Then
                        'CALLBOX_NUMBER宛先登録必須チェック
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                    End If
                Case CEnumDefine.SendModeType.Ftp
                    ' FTP entries have their port checked against the port of the default address
                    ' entry held by Validater.
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
            End Select

            'Validate実行
            If strErrorResource = "" Then
                ' The general validation runs only when no pre-check failed. On failure, its
                ' status and format pattern are turned into a resource key.
                If Not Validater.Execute(objAbbr, IsPrefixSuffix) Then
                    ' The key produced here replaces the empty string, which also stops the S/MIME
                    ' stage below from running.
                    strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                End If
            End If

            If strErrorResource = "" Then
                If objAbbr.WhatIsMySendMode() = CEnumDefine.SendModeType.Email Then
                    With objAbbr.SendConfiguration.AddressInfo
                        ' The S/MIME expiry check applies only to Email entries whose SmimeData is
                        ' "Exist". It builds a certificate from the stored certificate data.
                        If .SmimeData = "Exist" Then
                            Dim objCert2 As X509Certificate = New X509Certificate(.SmimeSetting.CertData)
                            Try
                                ' Both the certificate's expiration string and devDate are parsed
                                ' with CDate, so devDate must be a date string that the current
                                ' culture can read, as the Now.ToString passed by AddressAbbr is.
                                ' An expiry strictly earlier than devDate fails, and an expiry
                                ' equal to it passes.
                                If CDate(objCert2.GetExpirationDateString) < CDate(devDate) Then
                                    'SMime証明書が期限切れであれば
                                    strErrorResource = "Error_SMime_File"
                                End If
                            Finally
                                ' Reset is in Finally so the certificate object is reset even when
                                ' a CDate conversion throws; that exception still propagates to
                                ' the caller.
                                objCert2.Reset()
                                objCert2 = Nothing
                            End Try
                        End If
                    End With
                End If
            End If

            ' The result is True only when no stage produced an error resource. On failure the key
            ' stays in strErrorResource for the caller.
            If strErrorResource = "" Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Port毎に、2ndの情報(CAbbrCollection)をValidation実行する
        ''' </summary>
        ''' <param name="objAbbrCollection">Port毎の2ndの情報（CAbbrCollection)</param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As CAbbrCollection, ByVal sUseBoxID As String, ByVal devDate As String, ByVal IsPrefixSuffix As Boolean)
            ' A single error variable is shared across the loop. Validator clears it at the start
            ' of each call, so no error carries over from one entry to the next.
            Dim strErrorResource As String = ""
            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    ' Only entries whose IsEntry is true are validated, because AndAlso skips
                    ' Validator for the rest. Failing entries are flagged OnError; passing entries
                    ' keep their current EditFlag, so an earlier OnError is not cleared here.
                    If .IsEntry AndAlso Not Validator(objAbbr, strErrorResource, sUseBoxID, devDate, IsPrefixSuffix) Then
                        .EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' デバイス情報の型を変更する
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイスの2ndの情報（CAbbrCollection)</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As CAbbrCollection)
            ' Each entry whose search key is one of the keys listed in IsJapaneseSearchKey is
            ' rewritten to "Other". All other keys are left as they are.
            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next objAbbr
        End Sub

        ''' <summary>
        ''' Returns True for the ten listed search keys and False for anything else. The empty Case
        ''' branches fall out of the Select to the final Return True; only Case Else returns False.
        ''' Example: "Ka" gives True, so ConvertItemData turns it into "Other"; "Other" gives False
        ''' and stays.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa"
                Case "Ka"
                Case "Sa"
                Case "Ta"
                Case "Na"
                Case "Ha"
                Case "Ma"
                Case "Ya"
                Case "RaWa"
                Case "Ascii"
                Case Else
                    Return False
            End Select

            Return True
        End Function
#Region " for v2 "
        ''' <summary>
        ''' デバイス情報の型を変更する for MFP2nd
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイスのdialName情報（CAbbrCollection)</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)
            ' Same rewrite as the overload above, applied to the v2 entry types through the v2
            ' overload of IsJapaneseSearchKey.
            For Each objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next objAbbr
        End Sub

        ''' <summary>
        ''' Same ten keys and the same fall-through as the v4 overload, so both data versions
        ''' convert exactly the same keys.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa"
                Case "Ka"
                Case "Sa"
                Case "Ta"
                Case "Na"
                Case "Ha"
                Case "Ma"
                Case "Ya"
                Case "RaWa"
                Case "Ascii"
                Case Else
                    Return False
            End Select

            Return True
        End Function
#End Region

        ''' <summary>
        ''' 登録ダイヤル数と未登録ダイヤル数を数えます
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイス情報(2nd)</param>
        ''' <param name="intEntryCount">登録ダイヤル数</param>
        ''' <param name="intEmptyCount">未登録ダイヤル数</param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objAbbrCollection As CAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            ' All three outputs are reset first, so the ByRef arguments never keep values from an
            ' earlier call.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                ' Appended, Registered and Modified count as entries. Every other flag, including
                ' NotRegistered, Deleted and OnError, counts as empty.
                Select Case objAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified
                        intEntryCount += 1
                End Select
            Next objAbbr

            ' Empty is every slot not counted above. Example: 100 slots with 30 Registered, 5
            ' Modified and 2 OnError give 35 entries and 65 empty.
            intEmptyCount = objAbbrCollection.Count - intEntryCount
        End Sub

        ''' <summary>
        ''' SendModeリストを作成（プロファイルの）
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As CParameterInfo, _
                            ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice)
            '送信方法を作成
            Call AddSendModeList(strSendModeList, "Email")  'Email

            ' Each call appends one item, so the order of the calls is the order of the list:
            ' Email, Fax, Ftp, WebDav, Smb, IPAddressFax, Ifax, Box, then None.
            Call AddSendModeList(strSendModeList, "Fax")    'Fax

            Call AddSendModeList(strSendModeList, "Ftp")    'Ftp

            Call AddSendModeList(strSendModeList, "WebDav") 'WebDav

            Call AddSendModeList(strSendModeList, "Smb")    'Smb

            Call AddSendModeList(strSendModeList, "IPAddressFax")   'IPAddressFax

            Call AddSendModeList(strSendModeList, "Ifax")   'Ifax

            Call AddSendModeList(strSendModeList, "Box")    'Box

            ' Starting from Nothing, the array ends with nine items at indexes 0 to 8. An array
            ' that already has items keeps them in front of these nine.
            Call AddSendModeList(strSendModeList, "None")   'None
        End Sub

        ''' <summary>
        ''' SendModeリストに追加
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <param name="strSendMode"></param>
        ''' <remarks></remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            ' A Nothing array is created with a single slot holding the first mode.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
                Return
            End If

            Dim intUBoundCount As Integer
            ' Otherwise the array grows by one and the new mode fills the new last slot. Example:
            ' an array with indexes 0 to 2 has UBound 2, so it is resized to 0 to 3 and the mode
            ' is stored at index 3.
            intUBoundCount = UBound(strSendModeList) + 1
            ReDim Preserve strSendModeList(intUBoundCount)
            strSendModeList(intUBoundCount) = strSendMode
        End Sub

        ''' <summary>
        ''' 2ndDialName編集があったか戻す
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイス情報(2nd)</param>
        ''' <returns>True:編集あった   False:無し</returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            ' Returns the collection's own IsEdited result unchanged.
            Return objAbbrCollection.IsEdited
        End Function

        ''' <summary>
        ''' 2ndDialName中に異常があったか戻す
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイス情報(2nd)</param>
        ''' <returns>True:異常あった   False:なし</returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            ' Returns the collection's own IsError result unchanged.
            Return objAbbrCollection.IsError
        End Function

        ''' <summary>
        ''' アドレス帳登録処理
        ''' </summary>
        ''' <param name="objFromData">変換対象とする元データ(clip board value)</param>
        ''' <param name="objToData">変換後のデータ(device data)</param>
        ''' <param name="intEditStartRow">変換を行うオブジェクトの開始位置。変換を行った後の開始位置を返します。</param>
        ''' <returns>変換を行った件数</returns>
        ''' <remarks>検索キーは元データを引き継ぎます。</remarks>
        Public Shared Function AddressAbbr(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                           ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, _
                                           ByVal intEditStartRow As Integer, _
                                           ByVal IsPrefixSUffix As Boolean) As Integer

            Const FuncName As String = "AddressAbbr"

            Dim intTmpEditStartRow As Integer = intEditStartRow
            Dim intPasteCount As Integer = 0
            Dim strErrorResource As String = ""

            ' Each source entry goes into the next NotRegistered slot of objToData, at or after
            ' intTmpEditStartRow. The search position moves past every slot that is filled, so no
            ' slot is used twice.
            For intFromIndex As Integer = 0 To objFromData.Count - 1
                For intToIndex As Integer = intTmpEditStartRow To objToData.Count - 1
                    If objToData(intToIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then 'Enable
                        ' The source entry is marked Appended and given the target slot's AbbrNo
                        ' before conversion, so the source collection is changed in place.
                        objFromData(intFromIndex).EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                        objFromData(intFromIndex).AbbrNo = objToData(intToIndex).AbbrNo
                        ' The slot is replaced by the result of the V20toV71 ConvertItem on the
                        ' source entry.
                        objToData(intToIndex) = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V20toV71.Address.CAbbr.ConvertItem(objFromData(intFromIndex), Nothing)
                        ' The converted entry is validated with a box flag of Boolean.TrueString
                        ' and the current time as the device date. A failing entry stays in its
                        ' slot, is flagged OnError and is still counted as pasted.
                        If Not Validator(objToData(intToIndex), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSUffix) Then
                            objToData(intToIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                        ' The next search starts one past this slot, and Exit For moves on to the
                        ' next source entry.
                        intTmpEditStartRow = intToIndex + 1
                        intPasteCount += 1
                        Exit For
                    End If
                Next
            Next

            ' Example: start row 0, slot 0 Registered, slots 1 and 2 NotRegistered, three source
            ' entries. The first goes to slot 1 and the second to slot 2; the third finds no free
            ' slot and is not placed, so 2 is returned. intEditStartRow is passed ByVal, so the
            ' caller's variable is not changed.
            Return intPasteCount

        End Function

        ''' <summary>
        ''' 通信回線のリストを作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetComLineItemList(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As ArrayList
            '通信回線コンボの設定 
            Dim objComLineItemList As ArrayList = New ArrayList
            ' The communication line list offers only None and Line1. Each item pairs the stored
            ' value with its localized display text.
            objComLineItemList.Add(New CComboBoxListItem("None", CResource.GetResource("CommLine_None", "", "")))
            objComLineItemList.Add(New CComboBoxListItem("Line1", CResource.GetResource("CommLine_1", "", "")))
            Return objComLineItemList
        End Function

        ''' <summary>
        ''' ListViewのListColumn情報を生成する（この時点ではHederes情報にAdd処理はしない）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' Columns are built in the order of the SUBITEM constants, each with its localized
            ' header, width, alignment and flag. The address column gets -2 where the others get a
            ' fixed width.
            Dim lstViewCol As CListView.CListColumnCollection = _
                    New CListView.CListColumnCollection() From {
                        New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True),
                        New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True),
                        New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DialName", "", ""), 150, HorizontalAlignment.Left, True),
                        New CListView.CListColumn(SUBITEM_SEND_MODE, CResource.GetResource("ListColumn_SendMode", "", ""), 55, HorizontalAlignment.Left, True),
                        New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True),
                        New CListView.CListColumn(SUBITEM_WELL_USE, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True),
                        New CListView.CListColumn(SUBITEM_SEARCH_KEY, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True)
                    }

            Return lstViewCol
        End Function

        ''' <summary>
        ''' ListViewのListColumn情報をHeaderに再設定する
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            'すべてクリア
            With lstView
                ' ListView.Clear removes items as well as columns, so any rows must be added again
                ' after this call.
                .Clear()

                '全てのカラムを追加し直す
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    ' Columns are re-added in collection order, which also sets their display
                    ' positions.
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

        ''' <summary>
        ''' PasteDialName実行
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">Clipboardの管理情報</param>
        ''' <param name="objClipAbbrCollection">ClipBoardのDialName</param>
        ''' <param name="objMyDeviceManagementInfo">自デバイスの管理情報</param>
        ''' <param name="objParameterInfo">ParameterInfo</param>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData( _
                    ByVal objClipDeviceManagementInfo As CDeviceManagementInfo, _
                    ByVal objClipAbbrCollection As CAbbrCollection, _
                    ByVal objMyDeviceInfo As CDevice, _
                    ByVal objMyDeviceManagementInfo As CDeviceManagementInfo, _
                    ByVal objParameterInfo As CParameterInfo) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            ' Kept entries are only added to this new collection; nothing is added to or removed
            ' from objClipAbbrCollection.
            Dim objTmpAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

            Dim objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            Dim objTmpAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

            '送信方法毎に宛先が選択され、追加登録可能データを抽出
            For Each objAbbr In objClipAbbrCollection
                ' Reset for every entry, so an entry that no case keeps stays Nothing and is
                ' skipped at the end.
                objTmpAbbr = Nothing

                Dim objSupportFunction As CSupportFunction
                ' The target device's support flags decide which send modes may be pasted.
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting
                    objSupportFunction = .DeviceDetailInfo.SupportFunction
                End With

                ' Send modes without a Case here, such as None, are never pasted.
                Select Case objAbbr.WhatIsMySendMode()
                    Case CEnumDefine.SendModeType.Box
                        'Local
                        If (objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress) Then
                            objTmpAbbr = objAbbr.Copy
                        End If

                    Case CEnumDefine.SendModeType.Fax
                        ' AndAlso binds tighter than OrElse, so a fax entry is kept when the
                        ' device supports fax, or when it has prefix/suffix enabled and an
                        ' installed HDD.
                        If objSupportFunction.IsSupportFax OrElse objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                            objTmpAbbr = objAbbr.Copy

                            ' Unless the line is chosen automatically, a fixed Line2, Line3 or
                            ' Line4 that the target does not support is reset to None. Example:
                            ' Line3 on a device without a third fax line becomes None, while Line1
                            ' is always kept.
                            If Not objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                                If objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line2" _
                                    And Not objSupportFunction.IsSupportFax2nd Then
                                    objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If

                                If objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line3" _
                                    And Not objSupportFunction.IsSupportFax3rd Then
                                    objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If

                                If objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line4" _
                                    And Not objSupportFunction.IsSupportFax4th Then
                                    objTmpAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                End If

                            End If
                        End If

                    Case CEnumDefine.SendModeType.Email
                        ' Email entries are always kept.
                        objTmpAbbr = objAbbr.Copy

                    Case CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Smb
                        ' FTP and SMB entries are kept only with scan support.
                        If objSupportFunction.IsSupportScan Then
                            objTmpAbbr = objAbbr.Copy
                            ' In PKI mode, the SMB user name and password are blanked on the copy,
                            ' for FTP entries as well as SMB ones.
                            If objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                                objTmpAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                                objTmpAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                            End If
                        End If

                    Case CEnumDefine.SendModeType.Ifax
                        ' Ifax, SIP fax, IP address fax and WebDAV entries each depend on their
                        ' own support check in the parameter info.
                        If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                            objTmpAbbr = objAbbr.Copy
                        End If

                    Case CEnumDefine.SendModeType.SipFax
                        If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                            objTmpAbbr = objAbbr.Copy
                        End If

                    Case CEnumDefine.SendModeType.IPAddressFax
                        If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                            objTmpAbbr = objAbbr.Copy
                        End If

                    Case CEnumDefine.SendModeType.WebDav
                        If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                            objTmpAbbr = objAbbr.Copy
                        End If

                End Select

                ' For an entry kept from a device with a different MAC address, the reference
                ' licence is forced to Level and takes the source entry's level.
                If Not IsNothing(objTmpAbbr) Then
                    '異機種の場合
                    If (objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress) Then
                        'Copy元がLevel設定で、GroupNoが0の場合1にする
                        '元データのRefarLicence情報をSetする
                        objTmpAbbr.ReferLicence.UseReferLicence = "Level"
                        objTmpAbbr.ReferLicence.ReferPossibleLevel = objAbbr.ReferLicence.ReferPossibleLevel
                        ' A group number of "0" becomes "1"; any other number is kept.
                        If objTmpAbbr.ReferLicence.ReferGroupNo = "0" Then
                            objTmpAbbr.ReferLicence.ReferGroupNo = "1"
                        End If
                    End If
                End If

                '追加
                If Not objTmpAbbr Is Nothing Then objTmpAbbrCollection.Add(objTmpAbbr.Copy)
            Next

            '地方仕様対応
            If objMyDeviceInfo.WhatIsMyMarketArea <> CEnumDefine.MarketAreaType.Japan Then
                ' Outside the Japanese market, the listed search keys of the pasted result are
                ' mapped to "Other".
                CAbbr.ConvertItemData(objTmpAbbrCollection)
            End If

            ' Entries keep clipboard order, and AbbrNo is not assigned here.
            Return objTmpAbbrCollection

        End Function

        ''' <summary>
        ''' 送信先番号変更に伴うグループの変更及び削除
        ''' </summary>
        ''' <param name="objEditAbbr">変更後のCAbbrオブジェクト</param>
        ''' <param name="objGroupAbbrCollection">グループCollection</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LinkCancelToGroupAndProgram( _
                        ByVal objOriginalAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, _
                        ByVal objEditAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, _
                        ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection, _
                        ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection, _
                        ByVal objParameterInfo As CParameterInfo _
                    ) As DialogResult
            ' The original and edited send modes are both mapped to group types, because only a
            ' change of group type can require unlinking.
            Dim iSendGroupType As CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            Dim editSendGroupType As CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' An edited entry that is NotRegistered returns OK with no prompt and no change.
            If objEditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                Return DialogResult.OK
            End If

            ' An unchanged group type, for example Ftp changed to Smb (both Scan), also returns OK
            ' with no prompt.
            If editSendGroupType = iSendGroupType Then
                Return DialogResult.OK
            End If

            '送信方法変更によりグループ登録、Program Key登録を解除確認を行う
            Dim objMessageBox As New CMessageBox(objParameterInfo.MessageBoxTitle)

            ' Declining returns No and leaves groups and program keys untouched.
            If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = DialogResult.No Then
                Return DialogResult.No
            End If

            'エントリーしている、且つアドレスの種類が異なるグループとProgramKey内の同一番号をNoneにする。
            'グループの対応
            For Each objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr In objGroupAbbrCollection
                With objGroupAbbr
                    ' Only groups that are entries or in error are checked. When the edited type
                    ' is DoNotCare, for example after changing Fax to Email, nothing is removed,
                    ' even though the prompt above was shown.
                    If .IsEntry Or .IsError Then
                        If Not editSendGroupType = CEnumDefine.SendGroupType.DoNotCare Then 'Program Key,UniversalSendの場合は、セットしても２ndに反映しないため

                            If Not .WhatIsMySendGroup = editSendGroupType Then '送信方法によるグループが一致している場合はにこの処理はしない。
                                Dim idx As Integer = -1
                                Dim iAbbrNoCount As Integer = .AbbrNoList.Count
                                ' The edited entry's number is looked up in the group's list. Both
                                ' sides go through CInt, so numbers match by value, and only the
                                ' first match is removed. Example: a list of "3" and "7" with
                                ' AbbrNo "7" becomes just "3", and the count drops from 2 to 1.
                                For cnt As Integer = 0 To iAbbrNoCount - 1
                                    If CInt(.AbbrNoList(cnt)) = CInt(objEditAbbr.AbbrNo) Then
                                        idx = cnt
                                        Exit For
                                    End If
                                Next
                                If Not idx = -1 Then
                                    .AbbrNoList.RemoveAt(idx)
                                    ' A Registered group becomes Modified after losing a member;
                                    ' other flags, such as Appended, are left as they are.
                                    If .EditFlag = CEnumDefine.EEditFlag.Registered Then
                                        .EditFlag = CEnumDefine.EEditFlag.Modified
                                    End If
                                    iAbbrNoCount -= 1
                                End If
                                ' The count is checked even when no match was found, so a group
                                ' whose list was already empty is also deleted. DeleteGroupAbbr is
                                ' also given the program key collection.
                                If iAbbrNoCount = 0 Then
                                    'グループ内アドレス帳０件の時はグループ削除
                                    CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                                End If
                            End If
                        End If
                    End If
                End With
            Next

            'Program Key
            Dim objTmpProgramKey As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey
            ' Program keys pass the same entry, error and group-type filters. A key whose send
            ' mode is Abbr and whose number equals the edited entry's number, compared as
            ' integers, is deleted.
            For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                objTmpProgramKey = objProgramKey
                With objTmpProgramKey
                    If .IsEntry Or .IsError Then
                        If Not editSendGroupType = CEnumDefine.SendGroupType.DoNotCare Then 'Program Key,UniversalSendの場合は、セットしても２ndに反映しないため

                            If Not .WhatIsMySendGroup = editSendGroupType Then '送信方法によるグループが一致している場合はにこの処理はしない。
                                If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr Then
                                    If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(objEditAbbr.AbbrNo) Then
                                        CProgramKey.DeleteProgramKey(objProgramKey)
                                    End If
                                End If
                            End If

                        End If
                    End If
                End With
            Next

            ' This is reached only after the user agreed, so the list view is refreshed after the
            ' unlinking above.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()

            Return DialogResult.OK

        End Function

        ''' <summary>
        ''' 送信方法のGroup種別を取得
        ''' </summary>
        ''' <param name="strSendMode">送信方法(配列Index）</param>
        ''' <returns>Group種別</returns>
        ''' <remarks></remarks>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As CEnumDefine.SendGroupType

            ' Ftp and Smb map to Scan and Fax maps to Fax; every other listed mode, and the empty
            ' string, maps to DoNotCare. SipFax, IPAddressFax and any unlisted mode reach End
            ' Function without a Return, so the result is the default value of SendGroupType.
            Select Case strSendMode
                Case "Email"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "Ftp"
                    Return CEnumDefine.SendGroupType.Scan

                Case "Smb"
                    Return CEnumDefine.SendGroupType.Scan

                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax

                Case "Box"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "Ifax"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "Abbr"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "GroupAbbr"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "UniversalSend"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "None"
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case ""
                    Return CEnumDefine.SendGroupType.DoNotCare

                Case "SipFax"

                Case "IPAddressFax"

            End Select

        End Function

        ''' <summary>
        ''' SendModeの変換処理
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイス情報（2nd)</param>
        ''' <param name="_SendMode">変換前のSendMode</param>
        ''' <param name="_TargetModel">書き込み対象のデバイスModel</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As CAbbrCollection, _
                            ByVal _SendMode As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType, _
                            ByVal _TargetModel As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.TargetModelType)
            ' Taken together, the two conditions hold only when _SendMode is IPAddressFax; for any
            ' other value nothing changes.
            If _SendMode <> DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax _
            AndAlso _SendMode = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.IPAddressFax Then
                'FAX以外に書き込む場合はIPFAXも変換される
                For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                    ' Every entry in the collection is rewritten, whatever its own mode. The mode
                    ' becomes the Fax name, the IP address fax host moves into the fax phone
                    ' number and is then cleared, and the network fax model is set to the name of
                    ' the target model enum value.
                    objAbbr.SendConfiguration.AddressInfo.SendMode = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax.ToString
                    objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                    objAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = ""
                    objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                Next
            End If
        End Sub

        ''' <summary>
        ''' デバイス情報の型を変更する
        ''' </summary>
        ''' <param name="objFromData">変更元のデータ</param>
        ''' <param name="objToData">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertCollection(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection)
            ' Converted entries are appended in source order. objToData is not cleared first, so
            ' any existing entries stay in front.
            For intIndex As Integer = 0 To objFromData.Count - 1
                'Exchange Data type
                objToData.Add(DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V20toV71.Address.CAbbr.ConvertItem( _
                        objFromData(intIndex), Nothing))
            Next
        End Sub

        ''' <summary>
        ''' アドレス帳登録処理
        ''' </summary>
        ''' <param name="objFromData">変換対象とする元データ(clip board value)</param>
        ''' <param name="objToData">変換後のデータ(device data)</param>
        ''' <param name="intEditStartRow">変換を行うオブジェクトの開始位置。変換を行った後の開始位置を返します。</param>
        ''' <returns>変換を行った件数</returns>
        ''' <remarks>検索キーは元データを引き継ぎます。</remarks>
        Public Shared Function AddressAbbr(ByVal objFromData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection,
                                           ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection,
                                           ByVal intEditStartRow As Integer,
                                           ByVal IsPrefixSuffix As Boolean,
                                           ByVal objSupportFunction As CSupportFunction,
                                           ByVal objMultiLinesLineSetting As CMultiLinesLineSetting) As Integer

            Const FuncName As String = "AddressAbbr"

            Dim intTmpEditStartRow As Integer = intEditStartRow
            Dim intPasteCount As Integer = 0
            Dim strErrorResource As String = ""

            ' Slot search and start-row handling work as in the v2 AddressAbbr, but here the
            ' source entry is stored in the slot without conversion and then adjusted.
            For intFromIndex As Integer = 0 To objFromData.Count - 1
                For intToIndex As Integer = intTmpEditStartRow To objToData.Count - 1
                    If objToData(intToIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then 'Enable
                        objFromData(intFromIndex).EditFlag = CEnumDefine.EEditFlag.Appended
                        ' The source entry is flagged Appended and given the slot's AbbrNo before
                        ' it is stored.
                        objFromData(intFromIndex).AbbrNo = objToData(intToIndex).AbbrNo
                        objToData(intToIndex) = objFromData(intFromIndex)
                        'S/MIME設定用にアドレス番号設定
                        If objToData(intToIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            If objToData(intToIndex).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData(intToIndex).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData(intToIndex).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData(intToIndex).AbbrNo
                            End If
                        End If
                        With objToData(intToIndex)
                            If .WhatIsMySendMode = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.Fax Then
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                    If Not objSupportFunction.IsSupportFax2nd OrElse objMultiLinesLineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                                    If Not objSupportFunction.IsSupportFax3rd OrElse objMultiLinesLineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                    If Not objSupportFunction.IsSupportFax4th OrElse objMultiLinesLineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                        End With
                        ' Validation works as in the v2 overload: a failing entry stays in its
                        ' slot, is flagged OnError and still counts as pasted.
                        If Not Validator(objToData(intToIndex), strErrorResource, Boolean.TrueString, Now.ToString, IsPrefixSuffix) Then
                            objToData(intToIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                        intTmpEditStartRow = intToIndex + 1
                        intPasteCount += 1
                        Exit For
                    End If
                Next
            Next

            ' Example: start row 5, slot 5 Registered and slot 6 NotRegistered. The first source
            ' entry goes to slot 6 and the next search starts at 7.
            Return intPasteCount

        End Function

        ''' <summary>
        ''' Counts slots that are not in use; Appended, Registered, Deleted and Modified count as in
        ''' use. Unlike DataCount, Deleted counts as used here, so 10 slots with 6 Registered and 2
        ''' Deleted give 2 here but 4 empty from DataCount.
        ''' </summary>
        Public Shared Function EmptyDataCount(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection) As Integer
            ' Integer locals start at 0 in Visual Basic, so the counter needs no explicit reset.
            Dim iEntryCount As Integer
            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                Select Case objAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Modified
                        iEntryCount += 1
                End Select
            Next
            ' Subtracting the in-use count from the collection size gives the free slots, which
            ' for a full collection is 0.
            Return objAbbrCollection.Count - iEntryCount
        End Function

        ''' <summary>
        ''' PKI用にSMB宛先のユーザー名とパスワードをクリアする
        ''' </summary>
        ''' <param name="objAbbrCollection">デバイス情報（2nd)</param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertSendMode4PKI(ByVal objAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection)
            '2ndSmbのパスワードをブランクに
            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                ' Only entries whose SendMode string equals "Smb" have their user name and
                ' password blanked; all other send modes are left unchanged.
                If objAbbr.SendConfiguration.AddressInfo.SendMode = "Smb" Then
                    objAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                    objAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                End If
            Next
        End Sub

    End Class
End Namespace
