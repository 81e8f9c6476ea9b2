' Provides shared helpers for the device's address entries: validation, counting by edit flag,
' list-view and combo setup, and preparing entries copied from a device so they can be pasted.
' Validator runs three checks in order: a send-mode check, the general Define.Validater check,
' then an S/MIME certificate expiry check. Each check runs only while strErrorResource is still
' empty. ImportDataValidator and AddressAbbr both call Validator and turn a failure into an
' OnError edit flag. GetPasteEnableData filters and adjusts copied entries for the target device,
' AddressAbbr places a collection into free NotRegistered slots, and LinkCancelToGroupAndProgram
' unlinks groups and program keys when an entry's send group changes. The SUBITEM constants are
' the column indexes CreateListColumns lays out, and the class keeps no other state.
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common

Namespace Utility
    ''' <summary>
    ''' Every member shown is Shared, and the instance regions are empty, so callers use the class
    ''' only through its type name.
    ''' </summary>
    Public Class CAbbr : Inherits CommonBase

#Region "列挙定数"
        ''' <summary>
        ''' These seven values are the sub-item indexes passed to CListColumn in CreateListColumns.
        ''' Columns are added in this same 0 to 6 order, so a new column needs a new index and a
        ''' matching Add there.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4
        Public Const SUBITEM_WELL_USE As Integer = 5
        Public Const SUBITEM_SEARCH_KEY As Integer = 6
#End Region

#Region "インスタンス変数"
#End Region

#Region "プロパティー"
#End Region

#Region "コンストラクタ"
#End Region

#Region "パブリックメソッド"

        ''' <summary>付加情報：Name項目のチェック</summary>
        ''' <param name="objAbbr"></param>
        ''' <param name="strErrorResource"></param>
        ''' <returns>true:以上なし、false:存在</returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByVal objAbbr As DataObjectV65.Device.Address.CAbbr, _
                                         ByRef strErrorResource As String, _
                                         ByVal strUseBoxID As String, _
                                         ByVal devDate As String, _
                                         ByVal IsPrefixSuffix As Boolean) As Boolean

            ' strErrorResource is ByRef and is reset here, so a key left by an earlier call cannot
            ' make this entry fail. Every later step tests this variable to decide whether to run.
            strErrorResource = ""

            ' Only Box and Ftp get a mode-specific check here. FAX has an empty case, and every
            ' other mode skips this Select entirely.
            Select Case objAbbr.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.FAX
                Case CEnumDefine.SendModeType.Box
                    ' With an empty strUseBoxID, a Box entry gets no box check at all, and
                    ' validation moves on to the general validator.
                    If strUseBoxID = "" Then
                    Else
                        CValidateError.CheckNeccesaryBox(objAbbr.SendConfiguration.AddressInfo, _
                                                         strErrorResource, _
                                                         strUseBoxID)
                    End If
                Case CEnumDefine.SendModeType.Ftp

                    ' The FTP port is checked using the port definition held under
                    ' Define.Validater.DefAddress_Abbr for the FtpServerMode address info.
                    CValidateError.CheckPortNumberFtp(objAbbr.SendConfiguration.AddressInfo, _
                                                      strErrorResource, _
                                                      Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo)


            End Select

            ' The general validator runs only when the send-mode check left no error key, so at
            ' most one error resource is ever reported per call.
            If strErrorResource = "" Then
                ' When Execute fails, ErrorStatus and ErrorFormatPatternValue are read from
                ' Define.Validater right afterwards and converted into the resource key returned
                ' to the caller.
                If Not Define.Validater.Execute(objAbbr, IsPrefixSuffix) Then
                    strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, _
                                                                 Define.Validater.ErrorFormatPatternValue)
                End If

            End If

            ' The certificate expiry check applies only to Email entries that passed both earlier
            ' checks and whose SmimeData is exactly "Exist".
            If strErrorResource = "" AndAlso _
                objAbbr.WhatIsMySendMode = CEnumDefine.SendModeType.Email Then
                With objAbbr.SendConfiguration.AddressInfo
                    If .SmimeData = "Exist" Then
                        ' The X509Certificate constructor sits outside the Try and throws on data
                        ' it cannot parse. Such an exception leaves Validator to the caller
                        ' instead of setting an error key.
                        Dim CertificateData As X509Certificate = New X509Certificate(.SmimeSetting.CertData)
                        Try
                            ' Both sides go through CDate, so the certificate's expiration string
                            ' and devDate must be in formats the current culture can parse. A
                            ' certificate expiring strictly before devDate sets Error_SMime_File,
                            ' while one expiring at the same moment passes.
                            If CDate(CertificateData.GetExpirationDateString()) < CDate(devDate) Then
                                strErrorResource = "Error_SMime_File"
                            End If
                        Finally
                            CertificateData = Nothing
                        End Try
                    End If
                End With

            End If

            ' The result is True exactly when none of the three steps set an error key, so callers
            ' can rely on strErrorResource being "" whenever True comes back.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>インポートしたデータをチェック</summary>
        ''' <param name="objAbbrCollection">チェック対象</param>
        ''' <remarks>エラーがあった場合EditFlagにOnErrorをセットする</remarks>
        Public Shared Sub ImportDataValidator(ByVal objAbbrCollection As CAbbrCollection, _
                                              ByVal sUseBoxID As String, _
                                              ByVal devDate As String, _
                                              ByVal IsPrefixSuffix As Boolean)
            Dim strErrorResource As String = ""

            ' Only IsEntry items are validated. Failures get EditFlag OnError, while passing items
            ' keep their flag. Validator clears strErrorResource on each call, so sharing one
            ' variable does not carry an error over.
            For Each objAbbr As DataObjectV65.Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    ' AndAlso skips Validator for entries that are not IsEntry, so their flags and
                    ' the shared error variable stay untouched.
                    If .IsEntry AndAlso Not Validator(objAbbr, strErrorResource, sUseBoxID, devDate, IsPrefixSuffix) Then
                        .EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                End With
            Next


        End Sub

        ''' <summary>
        ''' アイテムデータの整合性を合わせるメソッド
        ''' </summary>
        ''' <param name="objAbbrCollection">対象コレクション</param>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As CAbbrCollection)

            ' Runs over every entry. Only the search keys IsJapaneseSearchKey accepts are
            ' replaced, so running it twice gives the same result as running it once.
            For Each objAbbr As DataObjectV65.Device.Address.CAbbr In objAbbrCollection
                ' GetPasteEnableData calls this overload on pasted entries whenever the target
                ' device's market area is not Japan.
                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next

        End Sub

        ''' <summary>
        ''' 作成された地域と出荷地域が異なる場合、日本語の検索キーを "Other"に統一
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <returns>対象:true , 対象外:false</returns>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As DataObjectV65.Device.Address.CAbbr) As Boolean

            ' Exactly ten values return True. "Other" and any other value return False, so an
            ' entry already set to "Other" is left alone.
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' アイテムデータの整合性を合わせるメソッド
        ''' </summary>
        ''' <param name="objAbbrCollection">対象コレクション</param>
        Public Shared Sub ConvertItemData(ByVal objAbbrCollection As Global.DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)

            ' Same rewrite as the V65 overload above, for the v2 data object collection. The
            ' overload is picked by the argument's declared collection type.
            For Each objAbbr As Global.DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr In objAbbrCollection
                If IsJapaneseSearchKey(objAbbr) Then
                    objAbbr.SearchKey = "Other"
                End If
            Next

        End Sub

        ''' <summary>
        ''' 作成された地域と出荷地域が異なる場合、日本語の検索キーを "Other"に統一
        ''' </summary>
        ''' <param name="objAbbr"></param>
        ''' <returns>対象:true , 対象外:false</returns>
        Private Shared Function IsJapaneseSearchKey(ByVal objAbbr As Global.DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As Boolean

            ' The value list must stay identical to the V65 version so that both data object
            ' versions convert the same keys.
            Select Case objAbbr.SearchKey
                Case "Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>データのカウントを行う</summary>
        ''' <param name="objAbbrCollection">短縮宛先コレクション</param>
        ''' <param name="intEntryCount">データ（登録）数</param>
        ''' <param name="intEmptyCount">空き数</param>
        ''' <param name="intErrorCount">エラーデータ数</param>
        Public Shared Sub DataCount(ByVal objAbbrCollection As CAbbrCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)

            ' The ByRef outputs start at zero. Only Modified, Appended and Registered count as entries, so
            ' Deleted, OnError and every other flag fall into the empty count.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0


            For Each objSpeedDial As DataObjectV65.Device.Address.CAbbr In objAbbrCollection
                With objSpeedDial
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.Modified, _
                             CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Registered

                            intEntryCount = intEntryCount + 1

                        ' OnErrorDuplicate is counted as an error as well. Since neither error
                        ' flag counts as an entry, each error entry shows up in both intErrorCount
                        ' and intEmptyCount.
                        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate

                            intErrorCount = intErrorCount + 1

                    End Select
                End With
            Next

            ' For example, 100 slots with 30 Modified, 5 Appended and 2 OnError give 35 entries and 65 empty.
            intEmptyCount = objAbbrCollection.Count - intEntryCount

        End Sub

        ''' <summary>送信モードリストを作成する</summary>
        ''' <param name="strSendModeList">送信モードリスト</param>
        ''' <param name="objParameterInfo">渡すパラメータ情報</param>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, _
                                                    ByVal objParameterInfo As GUI.CParameterInfo, _
                                                    ByVal objDeviceInfo As DataObjectV65.CDevice)

            'Email
            AddSendModeList(strSendModeList, "Email")
            'Fax
            AddSendModeList(strSendModeList, "Fax")
            'Ftp
            AddSendModeList(strSendModeList, "Ftp")
            'WebDav
            AddSendModeList(strSendModeList, "WebDav")
            'Smb
            AddSendModeList(strSendModeList, "Smb")
            'IPAddressFax
            AddSendModeList(strSendModeList, "IPAddressFax")
            'SipFax
            AddSendModeList(strSendModeList, "SipFax")
            'Ifax
            AddSendModeList(strSendModeList, "Ifax")
            'ボックス
            AddSendModeList(strSendModeList, "Box")
            'なし
            AddSendModeList(strSendModeList, "None")

        End Sub
        ''' <summary>
        ''' Grows the ByRef array by one slot per call. CreateSendModeList calls it ten times in a
        ''' fixed order, so a Nothing array ends with ten strings from Email to None, and an
        ''' existing array keeps its contents and gets the ten appended after them.
        ''' </summary>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)

            Dim intIndex As Integer

            ' UBound would throw on a Nothing array, so the first call creates a one-element array
            ' instead.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                ' ReDim Preserve reallocates the array and copies it on each call. With three
                ' elements, UBound is 2, the new index is 3, and the array grows to four.
                intIndex = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intIndex)
                strSendModeList(intIndex) = strSendMode
            End If

        End Sub

        ''' <summary>エラー、編集があった場合はtrue</summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            ' Delegates to the collection's own IsEdited, which by its summary covers both errors
            ' and edits.
            Return objAbbrCollection.IsEdited
        End Function

        ''' <summary>エラーが設定されている場合true</summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objAbbrCollection As CAbbrCollection) As Boolean
            ' Delegates to the collection's IsError, which reports whether any error is set.
            Return objAbbrCollection.IsError()
        End Function

        ''' <summary>通信回線のアイテムリストを返す</summary>
        ''' <param name="objDeviceAdminSetting">装置データ</param>
        ''' <returns></returns>
        Public Shared Function GetComLineItemList(ByVal objDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting) As ArrayList
            ' None and Line1 are always offered. Line2 to Line4 are added only when the device
            ' supports that fax line and its setting is not "ReceiveOnly". For example, a device
            ' supporting the 2nd and 3rd lines with Line3 set to ReceiveOnly gets None, Line1 and
            ' Line2.
            Dim ItemList As New ArrayList

            With ItemList
                .Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("None", _
                                                         Library.CResource.GetResource("CommLine_None", "", "")))
                .Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line1", _
                                                         Library.CResource.GetResource("CommLine_1", "", "")))
                ' And, not AndAlso, evaluates both operands, so Line2Setting is read even when
                ' IsSupportFax2nd is False. The same holds for Line3 and Line4 below.
                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                    .Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line2", _
                                                             Library.CResource.GetResource("CommLine_2", "", "")))
                End If
                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                    .Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line3", _
                                                             Library.CResource.GetResource("CommLine_3", "", "")))
                End If
                If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th And Not objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                    .Add(New Global.DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Line4", _
                                                             Library.CResource.GetResource("CommLine_4", "", "")))
                End If
            End With

            Return ItemList

        End Function

        ''' <summary>
        ''' 一覧表示用のデフォルト項目列を形成する
        ''' </summary>
        ''' <returns>List項目列</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns( _
                                                ) As MainControl.CListView.CListColumnCollection

            ' The column order here, Status, No, DialName, SendMode, Address, WellUse and
            ' SearchKey, follows the SUBITEM constants. Each column gets a resource title, a
            ' width, an alignment and a True flag.
            Dim objListColumns As New MainControl.CListView.CListColumnCollection

            With objListColumns
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_EDIT_MODE, _
                                                           Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                           65, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_NUMBER, _
                                                           Library.CResource.GetResource("ListColumn_No", "", ""), _
                                                           40, _
                                                           HorizontalAlignment.Center, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_NAME, _
                                                           Library.CResource.GetResource("ListColumn_DialName", "", ""), _
                                                           150, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_SEND_MODE, _
                                                           Library.CResource.GetResource("ListColumn_SendMode", "", ""), _
                                                           55, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_ADDRESS, _
                                                           Library.CResource.GetResource("ListColumn_Address", "", ""), _
                                                           -2, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_WELL_USE, _
                                                           Library.CResource.GetResource("ListColumn_WellUse", "", ""), _
                                                           55, _
                                                           HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CAbbr.SUBITEM_SEARCH_KEY, _
                                                           Library.CResource.GetResource("ListColumn_SearchKey", "", ""), _
                                                           55, _
                                                           HorizontalAlignment.Left, _
                                                           True))

            End With

            Return objListColumns

        End Function

        ''' <summary>
        ''' 一覧表示用の項目列を引数の項目列に再構成する
        ''' </summary>
        ''' <param name="objListColumnCollection">項目列</param>
        ''' <param name="lstView">List</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns( _
                        ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                        ByVal lstView As ListView)

            'List項目の追加
            With lstView
                ' ListView.Clear removes all items as well as all columns, so the view is left
                ' empty of data until it is filled again after the columns are rebuilt.
                .Clear()

                ' Columns are re-added in collection order, and each CListColumn adds itself to
                ' the view's Columns.
                For Each objDefaultColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objDefaultColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

        ''' <summary>
        ''' 貼付け対象となる情報をのみを抽出する(Overload.1)
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">コピー元装置管理情報</param>
        ''' <param name="objClipAbbrCollection">コピー対象情報</param>
        ''' <param name="objMyDeviceInfo">精査対象となる自装置情報</param>
        ''' <param name="objMyDeviceManagementInfo">精査対象となる自装置管理情報</param>
        ''' <returns>貼付け可能情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetPasteEnableData( _
                ByVal objClipDeviceManagementInfo As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                ByVal objClipAbbrCollection As CAbbrCollection, _
                ByVal objMyDeviceInfo As DataObjectV65.CDevice, _
                ByVal objMyDeviceManagementInfo As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                ByVal objParameterInfo As GUI.CParameterInfo) As CAbbrCollection

            ' Builds a new collection holding only the copied entries the target device can
            ' accept. Entries that are rejected are simply left out, and the count can therefore
            ' drop.
            Dim objPasteEnableData As New CAbbrCollection

            For Each objClipAbbr As DataObjectV65.Device.Address.CAbbr In objClipAbbrCollection
                Dim objGetAbbr As DataObjectV65.Device.Address.CAbbr = Nothing

                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction

                    ' Send modes not listed below, for example None, leave objGetAbbr as Nothing,
                    ' so such entries are never pasted.
                    Select Case objClipAbbr.WhatIsMySendMode

                        ' Box entries are accepted only when the source and target MacAddress
                        ' strings are equal, which means the copy is going back onto the same
                        ' device.
                        Case CEnumDefine.SendModeType.Box
                            '自機と貼付け先が同一機の場合に貼付け可能
                            If objMyDeviceManagementInfo.MacAddress = objClipDeviceManagementInfo.MacAddress Then
                                objGetAbbr = objClipAbbr.Copy
                            End If

                        ' FAX entries are accepted when the device supports fax, or when it has a
                        ' prefix/suffix system connection together with an installed HDD.
                        Case CEnumDefine.SendModeType.FAX
                            If .IsSupportFax OrElse _
                              (objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso _
                               objMyDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                                objGetAbbr = objClipAbbr.Copy

                                '通信回線
                                If objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = False Then
                                    ' These line fallbacks run only when CommLine is not
                                    ' automatic. A line the target does not support becomes
                                    ' "None", for example Line3 on a device without a 3rd line.
                                    ' Unlike AddressAbbr, a ReceiveOnly line is not reset here.
                                    If objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line2" And _
                                       .IsSupportFax2nd = False Then
                                        objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                    If objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line3" And _
                                       .IsSupportFax3rd = False Then
                                        objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                    If objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "Line4" And _
                                       .IsSupportFax4th = False Then
                                        objGetAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If

                        Case CEnumDefine.SendModeType.Email
                            ' Email entries are accepted on every target without any support
                            ' check.
                            objGetAbbr = objClipAbbr.Copy

                        Case CEnumDefine.SendModeType.Ftp, _
                             CEnumDefine.SendModeType.Smb
                            ' Ftp and Smb both require scan support. In PKI mode the SmbMode user
                            ' and password are cleared, and this happens for Ftp entries too,
                            ' because the SmbMode fields are blanked regardless of which of the
                            ' two modes the entry uses.
                            If .IsSupportScan Then
                                objGetAbbr = objClipAbbr.Copy
                                If objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                                    objGetAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                                    objGetAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                                End If
                            End If

                        ' Ifax, SipFax, IPAddressFax and WebDav acceptance is decided by
                        ' objParameterInfo's support checks against the target device.
                        Case CEnumDefine.SendModeType.Ifax
                            'Ifax
                            If objParameterInfo.IsSupportIfax(objMyDeviceInfo) Then
                                objGetAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.SipFax
                            'Sip Fax
                            If objParameterInfo.IsSupportSipFax(objMyDeviceInfo) Then
                                objGetAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.IPAddressFax
                            'IP Address Fax
                            If objParameterInfo.IsSupportIPAddressFax(objMyDeviceInfo) Then
                                objGetAbbr = objClipAbbr.Copy
                            End If

                        Case CEnumDefine.SendModeType.WebDav
                            'Web Dav
                            If objParameterInfo.IsSupportWebDAV(objMyDeviceInfo) Then
                                objGetAbbr = objClipAbbr.Copy
                            End If

                    End Select

                    If Not IsNothing(objGetAbbr) Then

                        ' When the entry moves to a different device (different MAC), its
                        ' reference licence is switched to "Level" and the source entry's
                        ' ReferPossibleLevel is kept.
                        If objMyDeviceManagementInfo.MacAddress <> objClipDeviceManagementInfo.MacAddress Then

                            objGetAbbr.ReferLicence.UseReferLicence = "Level"
                            objGetAbbr.ReferLicence.ReferPossibleLevel = objClipAbbr.ReferLicence.ReferPossibleLevel
                            ' A group number of "0" is raised to "1", so the pasted entry always
                            ' ends up with a nonzero reference group.
                            If objGetAbbr.ReferLicence.ReferGroupNo = "0" Then
                                objGetAbbr.ReferLicence.ReferGroupNo = "1"
                            End If
                        End If

                        If Not objGetAbbr Is Nothing Then
                            ' The collection receives another Copy of the adjusted entry, not
                            ' objGetAbbr itself.
                            objPasteEnableData.Add(objGetAbbr.Copy)
                        End If


                    End If
                End With
            Next

            ' Outside the Japan market, the listed search keys of the accepted entries are
            ' rewritten to "Other" before the collection is returned.
            If objMyDeviceInfo.WhatIsMyMarketArea <> CEnumDefine.MarketAreaType.Japan Then
                ConvertItemData(objPasteEnableData)
            End If

            Return objPasteEnableData

        End Function

        ''' <summary>貼付け時にグループ、プログラムキーに送信モード変更通知
        ''' </summary>
        ''' <param name="objOriginalAbbr">変更前の短縮宛先</param>
        ''' <param name="objEditAbbr">変更後の短縮宛先</param>
        ''' <param name="objGroupAbbrCollection">グループコレクション</param>
        ''' <param name="objProgramKeyCollection">プログラムキーコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LinkCancelToGroupAndProgram(ByVal objOriginalAbbr As DataObjectV65.Device.Address.CAbbr, _
                                                           ByVal objEditAbbr As DataObjectV65.Device.Address.CAbbr, _
                                                           ByVal objGroupAbbrCollection As CGroupAbbrCollection, _
                                                           ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                                           ByVal objParameterInfo As GUI.CParameterInfo _
                                                           ) As System.Windows.Forms.DialogResult

            ' Both modes are reduced to send groups, so only a change of group matters. Fax to Ftp
            ' gives Fax and Scan and leads to the prompt, while Email to Box gives DoNotCare twice
            ' and returns OK at once.
            Dim oldMode As CEnumDefine.SendGroupType = GetSendGroupType(objOriginalAbbr.SendConfiguration.AddressInfo.SendMode)
            Dim newMode As CEnumDefine.SendGroupType = GetSendGroupType(objEditAbbr.SendConfiguration.AddressInfo.SendMode)

            ' A NotRegistered entry returns OK at once, with no prompt, no unlinking and no list
            ' refresh.
            If objEditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                Return Windows.Forms.DialogResult.OK
            Else
                '送信モードが変わらなければ以降処理を終える
                If (newMode = oldMode) Then
                    Return Windows.Forms.DialogResult.OK
                End If

                ' Once the user is asked, answering No returns No before any group or program key
                ' is changed.
                Dim i As Integer
                Dim listCount As Integer
                Dim deleteItem As Integer

                '送信モード変更時、
                If New Library.CMessageBox(objParameterInfo.MessageBoxTitle).ShowYesNoMsg("Message_ComfirmChangeComMode") = Windows.Forms.DialogResult.No Then
                    Return Windows.Forms.DialogResult.No
                End If

                ' グループアドレスからの削除
                For Each objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    With objGroupAbbr
                        ' Only groups that are entries or in error are examined. When newMode is
                        ' DoNotCare, nothing is removed anywhere.
                        If .IsEntry Or .IsError Then
                            '送信モード変更と異なる場合は処理
                            If (newMode <> CEnumDefine.SendGroupType.DoNotCare AndAlso .WhatIsMySendGroup <> newMode) Then

                                '該当する短縮NO番号のインデックス位置を検索
                                deleteItem = -1
                                ' Only the first position whose value, converted to Integer,
                                ' equals the edited entry's AbbrNo is removed. Any later
                                ' duplicates stay in the list.
                                listCount = .AbbrNoList.Count
                                For i = 0 To listCount - 1
                                    If CType(.AbbrNoList.Item(i), Integer) = CType(objEditAbbr.AbbrNo, Integer) Then
                                        deleteItem = i
                                        Exit For
                                    End If
                                Next i

                                If (deleteItem <> -1) Then
                                    .AbbrNoList.RemoveAt(deleteItem)
                                    'EditFlagがRegisteredの場合はModifiedに変更
                                    If (.EditFlag = CEnumDefine.EEditFlag.Registered) Then
                                        ' After a removal, a Registered flag drops back to Modified.
                                        .EditFlag = CEnumDefine.EEditFlag.Modified
                                    End If
                                    ' listCount now holds how many numbers remain after the
                                    ' removal.
                                    listCount = listCount - 1
                                End If

                                'グループがEntryに無くなった場合は削除
                                If (listCount = 0) Then
                                    ' A group is deleted once its list is empty. A group whose
                                    ' list was already empty is deleted too, even when no number
                                    ' matched. The program key collection is passed along with it.
                                    CGroupAbbr.DeleteGroupAbbr(objGroupAbbr, objProgramKeyCollection)
                                End If
                            End If
                        End If
                    End With
                Next

                ' プログラムキーからの削除
                For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' Only program keys that are entries or in error, that send by abbreviated
                        ' number, that point at this AbbrNo, and whose send group differs from
                        ' newMode are deleted.
                        If .IsEntry Or .IsError Then

                            '送信モード変更と異なる短縮宛先のプログラムキーか検索
                            If ((newMode <> CEnumDefine.SendGroupType.DoNotCare) AndAlso (.WhatIsMySendGroup <> newMode) AndAlso (.WhatIsMySendMode = CEnumDefine.SendModeType.Abbr)) Then
                                If CType(.SendConfiguration.AddressInfo.AbbrNo, Integer) = CType(objEditAbbr.AbbrNo, Integer) Then
                                    'プログラムキーの削除処理を行う
                                    CProgramKey.DeleteProgramKey(objProgramKey)
                                End If
                            End If
                        End If
                    End With
                Next
            End If

            '一覧の更新
            objParameterInfo.UpdateListViewByDeleteSpeedDial()
            ' The list view refresh above runs only on this path. The NotRegistered,
            ' unchanged-mode and No-answer exits all return before reaching it.
            Return Windows.Forms.DialogResult.OK
        End Function

        ''' <summary>プログラムキー、グループのチェック用に送信モードをコンバートする</summary>
        ''' <param name="strSendMode">送信モード</param>
        ''' <returns>送信グループモード</returns>
        Private Shared Function GetSendGroupType(ByVal strSendMode As String) As CEnumDefine.SendGroupType
            ' SipFax, IPAddressFax and any string not listed leave the Select without a Return, so
            ' the function gives the zero value of SendGroupType. Email, Box, Ifax, Abbr,
            ' GroupAbbr, UniversalSend, None and "" all map to DoNotCare.
            Select Case strSendMode
                Case "Email"
                    Return CEnumDefine.SendGroupType.DoNotCare
                ' Ftp and Smb both map to Scan, so switching between them does not count as a
                ' change of send group in LinkCancelToGroupAndProgram.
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
        ''' 短縮Fax宛先復元処理
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub ConvertSendMode(ByVal objAbbrCollection As CAbbrCollection _
                             , ByVal _SendMode As CEnumDefine.SendModeType _
                             , ByVal _TargetModel As CEnumDefine.TargetModelType)

            ' The collection is changed only when _SendMode is SipFax. FAX and every other value
            ' return without touching any entry.
            If _SendMode <> CEnumDefine.SendModeType.FAX Then
                If _SendMode = CEnumDefine.SendModeType.SipFax Then
                    For Each objAbbr As DataObjectV65.Device.Address.CAbbr In objAbbrCollection
                        With objAbbr
                            ' Every entry in the collection is switched to SipFax, whatever its
                            ' current send mode is.
                            .SendConfiguration.AddressInfo.SendMode = CEnumDefine.SendModeType.SipFax.ToString
                            ' The fax phone number is moved to SipFaxMode and then cleared from
                            ' FaxMode. This order matters, because clearing it first would lose
                            ' the number.
                            .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = .SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                            .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = ""
                            ' The network fax model is set from _TargetModel's enum name.
                            .FaxConfiguration.NetworkFaxMode.Model = _TargetModel.ToString
                        End With
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Copy元から読み込んだデータをコピー先へ貼付けるリストに追加する。
        ''' </summary>
        ''' <param name="objFromData">追加する読み込みデータ群</param>
        ''' <param name="objToData">追加先。短縮テーブル</param>
        ''' <param name="intEditStartRow">追加開始行</param>
        ''' <param name="objMultiLinesLineSetting">マルチライン/ライン設定</param>
        ''' <returns>追加数</returns>
        ''' <remarks>IsPrefixSuffix,objSupportFunction,objMultiLinesLineSettingはFAX通信先設定補正を行うために必要</remarks>
        Public Shared Function AddressAbbr(ByVal objFromData As CAbbrCollection, _
                                ByVal objToData As CAbbrCollection, _
                                ByVal intEditStartRow As Integer, _
                                ByVal IsPrefixSuffix As Boolean, _
                                ByVal objSupportFunction As DataObjectV65.Device.AdminSetting.DetailInfo.CSupportFunction, _
                                ByVal objMultiLinesLineSetting As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting) As Integer

            '戻り値:追加数
            Dim intCount As Integer
            '短縮テーブル飛び込み開始行
            Dim intTaegetStartRow As Integer = intEditStartRow
            '戻り値:追加数初期化
            intCount = 0
            Dim strErrorResource As String = ""
            ' Each source entry goes into the next NotRegistered slot at or after the start row. The
            ' search resumes after the slot just filled and never goes back. For example, with
            ' start row 10 and free slots 10 and 12, the first entry lands in 10, the second in
            ' 12, and 2 is returned. Source entries left over once the slots run out are not
            ' added.
            For fromIndex As Integer = 0 To objFromData.Count - 1
                For toIndex As Integer = intTaegetStartRow To objToData.Count - 1
                    '追加
                    If objToData.Item(toIndex).EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                        '追加
                        objFromData.Item(fromIndex).EditFlag = CEnumDefine.EEditFlag.Appended
                        ' The source entry object itself is stored in the target slot, not a copy.
                        ' It takes over the slot's AbbrNo and is flagged Appended.
                        objFromData.Item(fromIndex).AbbrNo = objToData.Item(toIndex).AbbrNo
                        objToData.Item(toIndex) = objFromData.Item(fromIndex)

                        'Sメールの場合、Sメール名を正しくセット
                        If objToData.Item(toIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                            ' An S/MIME flag without SmimeSetting data is downgraded to "NoExist".
                            ' Otherwise the setting's AddressNo is aligned to the new AbbrNo, so
                            ' the certificate follows the slot.
                            If objToData.Item(toIndex).SendConfiguration.AddressInfo.SmimeSetting Is Nothing Then
                                objToData.Item(toIndex).SendConfiguration.AddressInfo.SmimeData = "NoExist"
                            Else
                                objToData.Item(toIndex).SendConfiguration.AddressInfo.SmimeSetting.AddressNo = objToData.Item(toIndex).AbbrNo
                            End If
                        End If

                        '通信先補正
                        With objToData.Item(toIndex)
                            ' Unlike GetPasteEnableData, this fallback also resets a line whose
                            ' setting is "ReceiveOnly" to "None", besides lines the device does
                            ' not support.
                            If .WhatIsMySendMode = CEnumDefine.SendModeType.FAX Then
                                ' The checks run one after another on the current value. A line
                                ' already reset to "None" cannot match a later Equals, so at most
                                ' one reset happens.
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line2") Then
                                    If objSupportFunction.IsSupportFax2nd = False OrElse _
                                    objMultiLinesLineSetting.Line2Setting.Equals("ReceiveOnly") Then

                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") Then
                                    If objSupportFunction.IsSupportFax3rd = False OrElse _
                                        objMultiLinesLineSetting.Line3Setting.Equals("ReceiveOnly") Then

                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                                If .FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                    If objSupportFunction.IsSupportFax4th = False OrElse _
                                    objMultiLinesLineSetting.Line4Setting.Equals("ReceiveOnly") Then

                                        .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
                                    End If
                                End If
                            End If
                        End With

                        '意図としては、この部分でチェックし、エラーメッセージを表示したい。
                        If Validator(objToData.Item(toIndex), _
                                        strErrorResource, _
                                        "True", _
                                        Now.ToString() _
                                        , IsPrefixSuffix) = False Then

                            ' Validator is called with the box ID "True", so Box entries always
                            ' get the box check, and with Now.ToString() as the device date, so
                            ' S/MIME expiry is judged against the local clock. Any error key found
                            ' is not returned and ends up only as this OnError flag.
                            objToData.Item(toIndex).EditFlag = CEnumDefine.EEditFlag.OnError

                        End If

                        ' The next source entry searches from the slot after the one just filled,
                        ' which keeps pasted entries in the same order as the source.
                        intTaegetStartRow = toIndex + 1
                        intCount = intCount + 1
                        Exit For
                    End If
                Next
            Next
            ' The count can be lower than objFromData.Count when free slots run out, so callers
            ' can compare the two to see whether some entries were not placed.
            Return intCount

        End Function

        ''' <summary>短縮から空きがいくつあるか調べる</summary>
        ''' <param name="objAbbrCollection">短縮コレクション</param>
        ''' <returns>空き数</returns>
        ''' <remarks></remarks>
        Public Shared Function EmptyDataCount(ByVal objAbbrCollection As CAbbrCollection) As Integer

            ' Unlike DataCount, Deleted counts as occupied here. With 100 slots holding 40 Modified, 3
            ' Deleted and 2 OnError, this returns 55, while DataCount gives 60.
            Dim intEntryCount As Integer
            For Each objSpeedDial As DataObjectV65.Device.Address.CAbbr In objAbbrCollection
                With objSpeedDial
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.Modified, _
                             CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Deleted, _
                             CEnumDefine.EEditFlag.Registered

                            '登録あり
                            intEntryCount = intEntryCount + 1

                        Case Else
                            '未登録
                    End Select
                End With
            Next

            ' Unregistered and error flags fall into Case Else, so they count as free here. A
            ' collection with no registered entries returns its full Count.
            Return objAbbrCollection.Count - intEntryCount
        End Function

        ''' <summary>
        ''' PKI認証の場合SmbModeのUser/Passwork が出力できない不具合に対する対応
        ''' </summary>
        ''' <param name="objAbbrCollection"></param>
        Public Shared Sub ConvertSendMode4PKI(ByVal objAbbrCollection As CAbbrCollection)
            ' Every entry whose send mode is exactly "Smb" loses its SmbMode user and password.
            ' Entries in other modes, including Ftp, keep theirs.
            For Each objAbbr As DataObjectV65.Device.Address.CAbbr In objAbbrCollection
                If objAbbr.SendConfiguration.AddressInfo.SendMode = "Smb" Then
                    objAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                    objAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                End If
            Next

        End Sub

#End Region

#Region "プライベートメソッド"
#End Region

    End Class
End Namespace
