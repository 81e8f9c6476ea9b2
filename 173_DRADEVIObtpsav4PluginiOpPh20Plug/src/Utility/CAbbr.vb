' Validates, filters, converts and pastes address entries (CAbbr) for a device's address book, in
' both the v2 and v3.4 data models, and builds the list-view columns and combo items the editor
' shows. Validator is the one validation point: ImportDataValidator and both AddressAbbr overloads
' call it, and they mark failing entries with the OnError edit flag. A paste goes through
' GetPasteEnableData, which keeps only the entries the target device supports and replaces listed
' search keys with "Other" outside the Japan market. AddressAbbr then drops those entries into
' NotRegistered rows from a start row onward. LinkCancelToGroupAndProgram keeps group addresses
' and program keys consistent when an entry's send mode moves to another send group.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Namespace Utility
    ''' <summary>
    ''' All members are Shared and keep no state between calls.
    ''' </summary>
    Public Class CAbbr
        Inherits CommonBase
        Public Sub New()
            '何もしない
        End Sub

        ''' <summary>
        ''' Sub-item indexes of the address list view. CreateListColumns uses them as column keys in
        ''' this order, 0 to 6: status, number, name, send mode, address, WellUse and search key.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6

        ''' <summary>
        ''' Returns True only when strErrorResource ends empty. The checks run in order, and each
        ''' later one runs only if the earlier ones left no error, so the caller gets the first
        ''' error found. strUseBoxID must be empty or a string CBool accepts; the paste paths pass
        ''' Boolean.TrueString. devDate must parse with CDate, because it is compared with the
        ''' certificate expiry.
        ''' </summary>
        Public Shared Function Validator(ByVal objAbbr As DataObjectV34.Device.Address.CAbbr, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal devDate As String) As Boolean
            ' Cleared first, so text left from an earlier call cannot count as an error.
            ' ImportDataValidator and AddressAbbr reuse one variable across every entry.
            strErrorResource = ""

            '宛先(Abbr)のチェック
            Select Case objAbbr.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Box
                    If strUseBoxID <> "" Then
                        ' The Box check runs only when a box flag is given; an empty strUseBoxID
                        ' skips it entirely.
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                    End If
                Case CEnumDefine.SendModeType.Ftp
                    ' FTP entries get a port-number check against the limit taken from the shared
                    ' validator's FTP address definition.
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, strErrorResource, Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
            End Select

            If strErrorResource = "" Then '上記エラーがない場合のみValidateする
                ' The general rule set runs only after the send-mode checks pass. On failure, its
                ' error status and format pattern are turned into a resource key.
                If Define.Validater.Execute(objAbbr) = False Then
                    strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                End If
            End If

            'SMimeファイルが期限切れの場合
            If strErrorResource = "" AndAlso objAbbr.WhatIsMySendMode = CEnumDefine.SendModeType.Email Then
                With objAbbr.SendConfiguration.AddressInfo
                    ' Only e-mail entries flagged "Exist" carry certificate data to check. An
                    ' expiry strictly earlier than devDate yields "Error_SMime_File"; an equal
                    ' date passes.
                    If .SmimeData = "Exist" Then
                        Dim objCert As X509Certificate
                        objCert = New X509Certificate(.SmimeSetting.CertData)
                        Try
                            ' Both sides go through CDate, so the comparison depends on the
                            ' current culture's date parsing. The certificate's expiry string and
                            ' devDate must both be in a format it reads.
                            If CDate(objCert.GetExpirationDateString) < CDate(devDate) Then
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            ' Reset runs even when CDate throws. With no Catch, the exception
                            ' still reaches the caller.
                            objCert.Reset()
                            objCert = Nothing
                        End Try
                    End If
                End With
            End If

            'エラーがある場合はValidateError
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Checks only entries whose IsEntry is True and marks each one that fails as OnError.
        ''' Entries that pass keep whatever flag they had, and the error text is discarded, so the
        ''' flag is the only record of a failure.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As DataObjectV34.Device.Address.CAbbrCollection, ByVal sUseBoxID As String, ByVal devDate As String)
            Dim objAbbr As DataObjectV34.Device.Address.CAbbr
            Dim strErrorResource As String = ""

            For Each objAbbr In objAbbrCollection
                If objAbbr.IsEntry = True Then
                    If Validator(objAbbr, strErrorResource, sUseBoxID, devDate) = False Then
                        objAbbr.EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Replaces any search key in the IsJapaneseSearchKey set with "Other" and leaves every
        ''' other key as it is. GetPasteEnableData runs this for devices outside the Japan market.
        ''' Example: "Ka" becomes "Other", while "Other" stays.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As CAbbrCollection)
            Dim objAbbr As DataObjectV34.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) = True Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub
        ''' <summary>
        ''' True for the ten listed index keys; any other value, including an empty key, returns
        ''' False.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV34.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Same replacement as the v3.4 overload, applied to v2 model entries.
        ''' </summary>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As v2.DataObject.Device.Address.CAbbrCollection)
            Dim objAbbr As v2.DataObject.Device.Address.CAbbr

            For Each objAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) = True Then
                    objAbbr.SearchKey = "Other"
                End If
            Next
        End Sub
        ''' <summary>
        ''' Same ten keys as the v3.4 overload. Both lists must be changed together to keep the two
        ''' models in step.
        ''' </summary>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As v2.DataObject.Device.Address.CAbbr) As Boolean
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        
        ''' <summary>
        ''' データ個数
        ''' </summary>
        ''' <param name="objAbbrCollection">キー情報コレクション</param>
        ''' <param name="intEntryCount">エントリー数</param>
        ''' <param name="intEmptyCount">空き数</param>
        ''' <param name="intErrorCount">エラー数</param>
        Public Shared Sub DataCount(ByVal objAbbrCollection As CAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            ' Entries counted are those flagged Registered, Modified or Appended. Every other
            ' flag, including OnError, NotRegistered and Deleted, falls to the empty side.
            ' Example: 10 rows with 3 Registered, 1 Modified and 2 OnError give 4 entries and 6
            ' empty.
            Dim objAbbr As DataObjectV34.Device.Address.CAbbr

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objAbbr In objAbbrCollection
                Select Case objAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                    Case Else        'Except CEnumDefine.EEditFlag.Deleted
                        '今回はなにもしない
                End Select
            Next
            ' Empty is derived rather than counted, so it always equals Count minus the entry
            ' count.
            intEmptyCount = objAbbrCollection.Count - intEntryCount
        End Sub

        ''' <summary>
        ''' 宛先リストの作成
        ''' </summary>
        ''' <param name="strSendModeList">宛先リスト(設定の戻り値)</param>
        ''' <param name="objParameterInfo">CParameterIInfoエンティティ</param>
        ''' <param name="objDeviceInfo">所属デバイス(対象デバイスの印刷・上書きS/M)</param>
        ''' <remarks>宛先リストを作成する</remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList As String(), ByVal objParameterInfo As GUI.CParameterInfo, ByVal objDeviceInfo As DataObjectV34.CDevice)
            ' Appends ten send-mode names in a fixed order to whatever strSendModeList already
            ' holds. The array is not cleared first, so passing a filled array adds a second set.
            ' The list is the same whatever device or parameter info is passed.
            AddSendModeList(strSendModeList, "Email")
            AddSendModeList(strSendModeList, "Fax")
            AddSendModeList(strSendModeList, "Ftp")
            AddSendModeList(strSendModeList, "WebDav")
            AddSendModeList(strSendModeList, "Smb")

            'インターネットファックスへの対応
            AddSendModeList(strSendModeList, "IPAddressFax")

            AddSendModeList(strSendModeList, "SipFax")
            'i-Option対応
            AddSendModeList(strSendModeList, "Ifax")
            AddSendModeList(strSendModeList, "Box")
            AddSendModeList(strSendModeList, "None")
        End Sub

        ''' <summary>
        ''' Grows the array by one slot per call with ReDim Preserve and stores the mode at the new
        ''' last index. A Nothing array starts as a one-element array. Example: a 3-element array
        ''' (UBound 2) becomes 4 elements, with the mode at index 3.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList As String(), ByVal strSendMode As String)
            Dim intCount As Integer

            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                intCount = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intCount)
                strSendModeList(intCount) = strSendMode
            End If
        End Sub


        ''' <summary>
        ''' データの編集を調べる
        ''' </summary>
        ''' <param name="objAbbrCollection">アドレスコレクション</param>
        ''' <returns>True：変更されている</returns>
        Public Shared Function IsEdited(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            Return objAbbrCollection.IsEdited()
        End Function

        ''' <summary>
        ''' データのエラーを調べる
        ''' </summary>
        ''' <param name="objAbbrCollection">アドレスコレクション</param>
        ''' <returns>True：エラーがある</returns>
        Public Shared Function IsError(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            Return objAbbrCollection.IsError
        End Function

        ''' <summary>
        ''' Pastes v2 entries into free rows of the v3.4 collection, scanning forward from
        ''' intEditStartRow. Each source entry takes the next NotRegistered row, so pasted entries
        ''' keep their order and never overwrite a registered row. Returns how many were placed;
        ''' source entries left over once no free row remains are dropped. Example: free rows 1 and
        ''' 3, start row 0 and three source entries put the first in row 1 and the second in row 3,
        ''' the third finds nothing, and the result is 2.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, _
                                           ByVal objToData As CAbbrCollection, ByVal intEditStartRow As Integer) As Integer
            Dim intFromCount As Integer, intToCount As Integer
            Dim intCount As Integer                    '貼付された件数
            Dim intToStartRow As Integer            '貼り付け開始行
            Dim strErrorResource As String = ""

            intToStartRow = intEditStartRow
            intCount = 0
            For intFromCount = 0 To objFromData.Count - 1
                For intToCount = intToStartRow To objToData.Count - 1
                    If objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        ' Before conversion, the source entry takes the Appended flag and the
                        ' target row's AbbrNo, so the converted entry keeps the row's number and
                        ' shows as newly added. The source collection is changed as well.
                        objFromData.Item(intFromCount).EditFlag = CEnumDefine.EEditFlag.Appended 'こちらが貼付け元のデータ なんのためか余計なことをする
                        objFromData.Item(intFromCount).AbbrNo = objToData.Item(intToCount).AbbrNo
                        ' The converted item replaces the row's object, so the NotRegistered
                        ' placeholder is dropped.
                        objToData.Item(intToCount) = DataConvertV34.UnityToUnity.V20toV34.Address.CAbbr.ConvertItem(objFromData.Item(intFromCount), Nothing)
                        ' Boolean.TrueString turns the Box check on, and the current time serves
                        ' as the device date for the certificate expiry test. An entry that fails
                        ' is still pasted, flagged OnError.
                        If Validator(objToData.Item(intToCount), strErrorResource, Boolean.TrueString, Now.ToString) = False Then
                            objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                        ' The next search starts after the filled row, so no row receives two
                        ' entries in one paste.
                        intToStartRow = intToCount + 1
                        intCount += 1
                        Exit For
                    End If
                Next
            Next

            AddressAbbr = intCount
        End Function

        ''' <summary>
        ''' Items for the communication-line combo box. The values None, Line1 and Line2 are the
        ''' strings CommLine holds, each shown with its resource text.
        ''' </summary>
        Public Shared Function GetComLineItemList() As ArrayList
            Dim objArr As New ArrayList

            With objArr
                .Add(New v2.Library.Combo.CComboBoxListItem("None", Library.CResource.GetResource("CommLine_None", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Line1", Library.CResource.GetResource("CommLine_1", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Line2", Library.CResource.GetResource("CommLine_2", "", "")))
            End With

            Return objArr
        End Function

        ''' <summary>
        ''' ListViewカラム情報の生成
        ''' </summary>        
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            ' Columns are added in sub-item order, each with a resource-based header, a width and
            ' an alignment. The address column is given -2 rather than a fixed width.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_EDIT_MODE, _
                                                           Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                           65, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_NUMBER, _
                                                           Library.CResource.GetResource("ListColumn_No", "", ""), _
                                                           40, _
                                                           HorizontalAlignment.Center, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_NAME, _
                                                           Library.CResource.GetResource("ListColumn_DialName", "", ""), _
                                                           150, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_SEND_MODE, _
                                                           Library.CResource.GetResource("ListColumn_SendMode", "", ""), _
                                                           55, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_ADDRESS, _
                                                           Library.CResource.GetResource("ListColumn_Address", "", ""), _
                                                           -2, _
                                                           HorizontalAlignment.Left, _
                                                           True))

                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_WELL_USE, _
                                                           Library.CResource.GetResource("ListColumn_WellUse", "", ""), _
                                                           55, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                'インデックス
                .Add(New MainControl.CListView.CListColumn(Utility.CAbbr.SUBITEM_SEARCH_KEY, _
                                                           Library.CResource.GetResource("ListColumn_SearchKey", "", ""), _
                                                           55, _
                                                           HorizontalAlignment.Left, _
                                                           True))

            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' ListViewカラム情報のリセット
        ''' </summary>     
        ''' <param name="objListColumnCollection">カラム情報</param>
        ''' <param name="lstView">ListView</param>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

            Dim objListColumn As MainControl.CListView.CListColumn

            With lstView
                ' Clear removes both the items and the columns of the ListView, so rows must be
                ' reloaded after the columns are rebuilt.
                .Clear()

                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

        ''' <summary>
        '''  貼り付け可能な情報の取得
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">コピー元デバイス管理情報</param>
        ''' <param name="objClipAbbrCollection">コピー元短縮コレクション</param>
        ''' <param name="objMyDeviceInfo">対象デバイス</param>
        ''' <param name="objMyDeviceManagementInfo">対象デバイス管理情報</param>
        ''' <param name="objParameterInfo">ParameterInfo</param>
        ''' <returns>貼り付け可能なキー情報の一覧</returns>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal objClipAbbrCollection As CAbbrCollection, ByVal objMyDeviceInfo As DataObjectV34.CDevice, ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal objParameterInfo As GUI.CParameterInfo) As CAbbrCollection

            ' Filters clipboard entries by send mode against what the target device supports. Box
            ' needs the same MAC address as the source device, and Email is always accepted. Fax,
            ' Ftp and Smb depend on the device's support flags. Ifax, SipFax, IPAddressFax and
            ' WebDav depend on checks in objParameterInfo. None entries, and any mode not listed,
            ' are never returned.
            Dim objClipAbbr As DataObjectV34.Device.Address.CAbbr    'コピー元デバイス(対象デバイスではない)
            Dim objMyAbbr As DataObjectV34.Device.Address.CAbbr      '対象デバイスに貼り付ける時に使用
            Dim objReValue As New CAbbrCollection

            For Each objClipAbbr In objClipAbbrCollection
                objMyAbbr = Nothing
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                    Select Case objClipAbbr.WhatIsMySendMode
                        Case CEnumDefine.SendModeType.Box
                            If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                                objMyAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.Fax
                            If .IsSupportFax Then
                                objMyAbbr = objClipAbbr.Copy

                                ' When the entry does not take its line automatically and the
                                ' target has no second fax line, the line is set to Line1.
                                If objMyAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False AndAlso .IsSupportFax2nd = False Then
                                    objMyAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line1"
                                End If
                            End If

                        Case CEnumDefine.SendModeType.Email
                            objMyAbbr = objClipAbbr.Copy

                        Case CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Smb
                            If .IsSupportScan Then
                                objMyAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) = True Then
                                objMyAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.None
                        Case CEnumDefine.SendModeType.SipFax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objMyAbbr = objClipAbbr.Copy
                            End If

                            'インターネットファックスへの対応
                        Case CEnumDefine.SendModeType.IPAddressFax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objMyAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.WebDav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objMyAbbr = objClipAbbr.Copy
                            End If
                    End Select

                    ' When the target is another device (a different MAC address), the entry
                    ' switches to level-based reference and keeps the source's level, and a group
                    ' number of "0" becomes "1". On the same device, reference settings stay as
                    ' copied.
                    If Not IsNothing(objMyAbbr) Then
                        '対象デバイスが異なる場合（異なる場合は、クリップデータの参照を設定。（他でもある。））
                        If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then
                            objMyAbbr.ReferLicence.UseReferLicence = "Level"
                            objMyAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel
                            If objMyAbbr.ReferLicence.ReferGroupNo = "0" Then
                                objMyAbbr.ReferLicence.ReferGroupNo = "1"
                                ' ローカルグループ＜－登録簿　対応確認後外れ
                            End If
                        End If

                        If Not objMyAbbr Is Nothing Then  '非対応機種の場合に落ちる
                            objReValue.Add(objMyAbbr.Copy)
                        End If
                    End If
                End With
            Next

            ' Outside the Japan market, the listed search keys are replaced with "Other" in the
            ' returned entries only.
            If objMyDeviceInfo.WhatIsMyMarketArea <> CEnumDefine.MarketAreaType.Japan Then
                ConvertItemData(objReValue)
            End If

            Return objReValue

        End Function

        ''' <summary>
        ''' キャンセル設定時のグループアドレス、プログラムキーの削除
        ''' </summary>
        ''' <param name="objOriginalAbbr">編集元のキー情報</param>
        ''' <param name="objEditAbbr">編集先のキー情報</param>
        ''' <param name="objGroupAbbrCollection">グループアドレスコレクション</param>
        ''' <param name="objProgramKeyCollection">プログラムキーコレクション</param>    
        ''' <param name="objParameterInfo">パラメータ情報管理エンティティ</param>    
        ''' <returns>True：処理を続行 False:処理を中断</returns>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As DataObjectV34.Device.Address.CAbbr, ByVal objEditAbbr As DataObjectV34.Device.Address.CAbbr, _
                                                           ByVal objGroupAbbrCollection As CGroupAbbrCollection, _
                                                           ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                                           ByVal objParameterInfo As GUI.CParameterInfo) As System.Windows.Forms.DialogResult

            ' Returns OK when processing should continue and No when the user declines; on No, no
            ' group or program key is touched. Nothing is asked for a NotRegistered edit, or when
            ' both send modes map to the same send group. Example: Fax (Fax group) changed to Ftp
            ' (Scan group) prompts, while Ftp changed to Smb does not, since both are Scan.
            Dim objOrijinalSendGroupType As CEnumDefine.SendGroupType
            Dim objEditSendGroupType As CEnumDefine.SendGroupType

            objOrijinalSendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            objEditSendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            '追加した場合、対象外
            If objEditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                Return DialogResult.OK
            End If

            '同じ場合、対象外
            If objEditSendGroupType = objOrijinalSendGroupType Then
                Return DialogResult.OK
            End If

            'メニューと登録簿間のアドレスが変わる場合、警告して確定した場合のみ
            Dim msgBox As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

            ' The prompt appears whenever the groups differ, including a change to a DoNotCare
            ' mode such as Email. In that case the loops below remove nothing.
            If msgBox.ShowYesNoMsg("Message_ComfirmChangeComMode") = DialogResult.No Then
                Return DialogResult.No
            End If

            Dim objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr
            Dim objProgramKey As DataObjectV34.Device.Address.CProgramKey
            Dim intCount As Integer
            Dim intDeleteCount As Integer
            Dim intTargetRow As Integer

            'Grouupアドレス削除
            For Each objGroupAbbr In objGroupAbbrCollection
                ' Only groups that are entered or in error, and whose send group differs from the
                ' new one, lose this entry's number. Numbers are compared after CInt, so "007"
                ' matches "7". Removing a member resets a Modified group to Registered.
                With objGroupAbbr
                    If .IsEntry Or .IsError Then
                        If (objEditSendGroupType <> CEnumDefine.SendGroupType.DoNotCare) Then
                            If .WhatIsMySendGroup <> objEditSendGroupType Then
                                intTargetRow = -1
                                ' intDeleteCount starts as the list size and drops by one only
                                ' when the number is found. It reaches zero when the last member
                                ' was removed, or when the list was already empty. Either way the
                                ' whole group is deleted, with the program key collection passed
                                ' along.
                                intDeleteCount = .AbbrNoList.Count

                                '削除対象を取得
                                For intCount = 0 To intDeleteCount - 1
                                    If CInt(.AbbrNoList.Item(intCount)) = CInt(objEditAbbr.AbbrNo) Then
                                        intTargetRow = intCount
                                        'GroupAbbrNoListから削除
                                        Exit For
                                    End If
                                Next

                                If intTargetRow <> -1 Then
                                    .AbbrNoList.RemoveAt(intTargetRow)

                                    If .EditFlag = CEnumDefine.EEditFlag.Modified Then
                                        .EditFlag = CEnumDefine.EEditFlag.Registered
                                    End If

                                    intDeleteCount -= 1
                                End If


                                If intDeleteCount = 0 Then
                                    '内容がないのでPKレコード自身を削除
                                    CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                                End If

                            End If
                        End If

                    End If
                End With
            Next

            'ProgramKey
            For Each objProgramKey In objProgramKeyCollection
                ' Program keys in Abbr mode that point at this entry's number and belong to a
                ' different send group are deleted outright.
                With objProgramKey
                    If .IsEntry Or .IsError Then
                        If (objEditSendGroupType <> CEnumDefine.SendGroupType.DoNotCare) Then
                            If .WhatIsMySendGroup <> objEditSendGroupType Then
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

            ' Runs once, after both loops, even when nothing was deleted.
            objParameterInfo.UpdateListViewByDeleteSpeedDial()
            Return DialogResult.OK

        End Function

        ''' <summary>
        '''  宛先種別からグループの種別を取得
        ''' </summary>
        ''' <param name="strSendMode">宛先種別</param>
        ''' <returns>グループの種別</returns>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As CEnumDefine.SendGroupType
            ' Maps a send-mode string to its group: Fax to Fax, Ftp and Smb to Scan, and the other
            ' listed modes, including an empty string, to DoNotCare. Matching is on the exact
            ' string.
            Select Case strSendMode
                Case "Email" : Return CEnumDefine.SendGroupType.DoNotCare
                Case "Ftp" : Return CEnumDefine.SendGroupType.Scan
                Case "Smb" : Return CEnumDefine.SendGroupType.Scan
                Case "Fax" : Return CEnumDefine.SendGroupType.Fax
                Case "Box" : Return CEnumDefine.SendGroupType.DoNotCare
                Case "Ifax" : Return CEnumDefine.SendGroupType.DoNotCare                 'i-Option対応
                Case "Abbr" : Return CEnumDefine.SendGroupType.DoNotCare
                Case "GroupAbbr" : Return CEnumDefine.SendGroupType.DoNotCare
                Case "UniversalSend" : Return CEnumDefine.SendGroupType.DoNotCare
                Case "None" : Return CEnumDefine.SendGroupType.DoNotCare
                Case "" : Return CEnumDefine.SendGroupType.DoNotCare

                Case "SipFax"

                Case "IPAddressFax"
            End Select
        End Function

        ''' <summary>
        ''' 宛先種別によるアドレスの変換
        ''' </summary>
        ''' <param name="objAbbrCollection">変換対象のアドレスコレクション</param>
        ''' <param name="_SendMode">変換対象の宛先種別</param>
        ''' <param name="_TargetModel">選択している対象機種</param>
        ''' <remarks>変換対象の宛先種別から、変換後の宛先種別を取得し、変換を行う。
        '''             S3 → S4変換用</remarks>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As CAbbrCollection, ByVal _SendMode As CEnumDefine.SendModeType, ByVal _TargetModel As CEnumDefine.TargetModelType)
            '宛先種別がFaxの場合
            If _SendMode = CEnumDefine.SendModeType.Fax Then
                'なにもしない
                Exit Sub
            ElseIf _SendMode = CEnumDefine.SendModeType.SipFax Then '宛先種別がSIP-Faxの場合
                ' Only SipFax changes anything. Each entry becomes SipFax, its fax phone number
                ' moves to the SIP-fax field, the fax field is emptied, and the network-fax model
                ' is set to the target model's enum name. Fax and every other mode leave the
                ' collection as it is.
                Dim objAbbr As DataObjectV34.Device.Address.CAbbr

                For Each objAbbr In objAbbrCollection
                    '宛先種別を変換後に宛先種別に置き換えて、データを変換する。
                    objAbbr.SendConfiguration.AddressInfo.SendMode = CEnumDefine.SendModeType.SipFax.ToString()
                    ' The number is copied before the fax field is cleared; in the other order it
                    ' would be lost.
                    objAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    objAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
                    objAbbr.FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString()
                Next
            End If
        End Sub

        ''' <summary>
        ''' v2.0→v4.0の変換処理
        ''' </summary>
        ''' <param name="objFromData">isWTSの短縮コレクション</param>
        ''' <param name="objToData">v4.0の短縮コレクション</param>
        ''' <remarks>isWTSデータ→v4.0データの変換処理</remarks>
        Public Shared Sub ConvertCollection(ByVal objFromData As v2.DataObject.Device.Address.CAbbrCollection, ByVal objToData As CAbbrCollection)
            ' Appends one converted item per v2 entry, in source order. objToData is not cleared,
            ' so existing rows remain and the new ones follow them.
            Dim intCount As Integer

            For intCount = 0 To objFromData.Count - 1
                objToData.Add(DataConvertV34.UnityToUnity.V20toV34.Address.CAbbr.ConvertItem(objFromData.Item(intCount), Nothing))
            Next

        End Sub

        ''' <summary>
        ''' Same row filling as the v2 overload, but the v3.4 source entry is put into the row
        ''' without conversion, and its S/MIME data is then tied to the new row number.
        ''' </summary>
        Public Shared Function AddressAbbr(ByVal objFromData As CAbbrCollection, ByVal objToData As CAbbrCollection, ByVal intEditStartRow As Integer) As Integer
            Dim intFromCount As Integer, intToCount As Integer
            Dim intCount As Integer                    '貼付された件数
            Dim intToStartRow As Integer            '貼り付け開始行
            Dim strErrorResource As String = ""

            intToStartRow = intEditStartRow
            intCount = 0
            For intFromCount = 0 To objFromData.Count - 1
                For intToCount = intToStartRow To objToData.Count - 1
                    If objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        objFromData.Item(intFromCount).EditFlag = CEnumDefine.EEditFlag.Appended
                        objFromData.Item(intFromCount).AbbrNo = objToData.Item(intToCount).AbbrNo
                        ' The row now holds the source entry, so the flag and number set just
                        ' above are what the row carries.
                        objToData.Item(intToCount) = objFromData.Item(intFromCount)
                        ' An entry marked "Exist" with no SmimeSetting is set to "NoExist", so
                        ' Validator skips the certificate check for it. Otherwise the setting's
                        ' AddressNo follows the new row number.
                        If objToData.Item(intToCount).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            If objToData.Item(intToCount).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData.Item(intToCount).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData.Item(intToCount).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData.Item(intToCount).AbbrNo
                            End If
                        End If
                        ' As in the v2 overload, the Box check is on and the current time is used
                        ' as the device date. Failing entries stay in place, flagged OnError.
                        If Validator(objToData.Item(intToCount), strErrorResource, Boolean.TrueString, Now.ToString) = False Then
                            objToData.Item(intToCount).EditFlag = CEnumDefine.EEditFlag.OnError
                        End If
                        ' The next search starts after this row, keeping the pasted entries in
                        ' source order.
                        intToStartRow = intToCount + 1
                        intCount += 1
                        Exit For
                    End If
                Next
            Next

            AddressAbbr = intCount
        End Function
    End Class
End Namespace
