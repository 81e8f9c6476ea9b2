' Shared helpers behind a server settings list screen: they build the ListView column layout, fill
' combo boxes with key and label pairs whose labels come from Library.CResource, and check
' settings. Validation runs through the shared Define.Validater. CValidateError.ToResource turns
' its ErrorStatus and ErrorFormatPatternValue into a message resource ID, which the caller
' receives through the ByRef strErrorResource. The server-down-limit Validator removes
' SERVERDOWNLIMIT entries from the shared Define.Validater.ErrorLists before it runs, so later
' validations see the shortened list. IsDuplicate compares one server name against the rest of a
' server list.
Namespace Utility

Public Class CExServerDownSetting

    ' -------------------------------------------------------------
    ' 定数定義
    ' -------------------------------------------------------------

#Region "定数定義"

    'ListViewにおける”編集モード”用のサブアイテムの番号
    Public Const SUBITEM_EDIT_MODE = 0

    'ListViewにおける”No.”用のサブアイテムの番号
    Public Const SUBITEM_NUMBER = 1

    'ListViewにおける”ドメイン名”用のサブアイテムの番号
    Public Const SUBITEM_NAME = 2

    'ListViewにおける”サーバタイプ”用のサブアイテムの番号
    Public Const SUBITEM_SERVER_TYPE = 3


#End Region

    ' -------------------------------------------------------------
    ' グローバル変数定義
    ' -------------------------------------------------------------

#Region "グローバル変数定義"

#End Region

    ' -------------------------------------------------------------
    ' 関数定義
    ' -------------------------------------------------------------

#Region "関数定義"

    ''' <summary>
    ''' サーバー設定が変更されているかを判定する
    ''' </summary>
    ''' <param name="objServerSetting">サーバー設定オブジェクト</param>
    ''' <returns>サーバー設定が変更されているか否か</returns>
    Public Shared Function IsEdited(ByVal objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
        ' Passes through the flag kept on the setting object and computes nothing here, so a
        ' Nothing argument raises a NullReferenceException.
        Return objServerSetting.IsServerEdited
    End Function

    ''' <summary>
    ''' サーバー設定にエラーが発生しているかを判断する
    ''' </summary>
    ''' <param name="objServerSetting">サーバー設定オブジェクト</param>
    ''' <returns>エラーが発生しているか否か</returns>
    Public Shared Function IsError(ByVal objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
        ' Same pass-through as IsEdited, reading the error flag instead of the edited flag.
        Return objServerSetting.IsServerError
    End Function

    ''' <summary>
    ''' 認証サーバー設定一覧に必要なカラムリストを生成します。
    ''' </summary>
    ''' <returns>カラムリスト</returns>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        ' Columns are added in display order; the first uses the literal 0, the same value as
        ' SUBITEM_EDIT_MODE, and takes the status label as its header.
        Dim objListColumns As New MainControl.CListView.CListColumnCollection
        objListColumns.Add(New MainControl.CListView.CListColumn(0, _
                                                                 Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                                 65, _
                                                                 HorizontalAlignment.Left, _
                                                                 True))
        objListColumns.Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, _
                                                                 Library.CResource.GetResource("ListColumn_No", "", ""), _
                                                                 40, _
                                                                 HorizontalAlignment.Center, _
                                                                 True))
        objListColumns.Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                                                 Library.CResource.GetResource("ListColumn_DomainName", "", ""), _
                                                                 100, _
                                                                 HorizontalAlignment.Left, _
                                                                 True))
        ' Last column, for the server type; it is the only one given a width of -2 rather than a
        ' positive width.
        objListColumns.Add(New MainControl.CListView.CListColumn(SUBITEM_SERVER_TYPE, _
                                                                 Library.CResource.GetResource("ListColumn_ServerType", "", ""), _
                                                                 -2, _
                                                                 HorizontalAlignment.Left, _
                                                                 True))
        ' A new collection is built on every call, so callers never share one instance.
        Return objListColumns
    End Function

    ''' <summary>
    ''' リストカラムの再設定を行います。
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
        With lstView
            ' ListView.Clear drops every item and column, so the view is rebuilt only from the
            ' collection, in its order, and any rows must be added again afterwards.
            .Clear()
            Dim objListColumn As MainControl.CListView.CListColumn
            For Each objListColumn In objListColumnCollection
                ' Each CListColumn adds itself to the view's column collection.
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' LDAP認証方式一覧を取得する
    ''' </summary>
    ''' <returns>LDAP認証方式一覧</returns>
    Public Shared Function GetLdapAuthenticationItemList() As ArrayList

        ' Each entry pairs a fixed key, Simple or Sasl, with a localized display label; entries
        ' appear in the order they are added.
        Dim objLdapAuthenticationItemList As New ArrayList

        objLdapAuthenticationItemList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Simple", Library.CResource.GetResource("AuthenticationMethod_Simple", "", "")))
        objLdapAuthenticationItemList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Sasl", Library.CResource.GetResource("AuthenticationMethod_Sasl", "", "")))

        Return objLdapAuthenticationItemList

    End Function

    ''' <summary>
    ''' サーバー共通設定を検証する
    ''' </summary>
    ''' <param name="objServerSetting">サーバー共通設定オブジェクト</param>
    ''' <param name="strErrorResource">メッセージリソースID</param>
    ''' <returns>検証結果</returns>
    ''' <remarks>検証で許容されるエラー内容は別Classでもつようにする。</remarks>
    Public Shared Function Validator(ByVal objServerSetting As DataObjectV613.Device.UserAuth.Parameter.CServerDownLimitSettingInfo, _
                                     ByVal blnServerDownLimitSetting As Boolean, _
                                     ByRef strErrorResource As String) As Boolean

        ' Cleared first so the caller sees an empty resource ID whenever validation passes.
        strErrorResource = ""

        ' SERVERDOWNLIMIT-category entries are gathered first and removed in a separate loop.
        ' Removing inside the index loop would shift later items down and skip some of them, and
        ' the upper bound, fixed when the For starts, would run past the shortened list.
        Dim objExcludemErrorLists As New List(Of Define.ErrorListItem)
        For i As Integer = 0 To Define.Validater.ErrorLists.Count - 1
            If CType(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorCatecory = Define.Constant.Fixed.CATEGORY.SERVERDOWNLIMIT Then
                objExcludemErrorLists.Add(CType(Define.Validater.ErrorLists(i), Define.ErrorListItem))
            End If
        Next

        For i As Integer = 0 To objExcludemErrorLists.Count - 1
            ' Remove acts on the shared list itself, so these entries stay gone for every later
            ' call that uses Define.Validater.ErrorLists.
            Define.Validater.ErrorLists.Remove(objExcludemErrorLists(i))
        Next

        ' Here a True result from Execute is taken as failure: the Validater's error status is
        ' converted to a resource ID and False is returned.
        If Define.Validater.Execute(objServerSetting, blnServerDownLimitSetting) Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' 認証サーバー設定を検証する
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo">検証する認証サーバー設定</param>
    ''' <param name="intListIndex">リストのインデックス</param>
    ''' <param name="objAuthenticationServerInfoList">認証サーバー設定一覧</param>
    ''' <param name="strErrorResource">メッセージリソースID</param>
    ''' <returns>検証結果</returns>
    ''' <remarks>検証で許容されるエラー内容は別Classでもつようにする。</remarks>
    Public Shared Function Validator(ByVal objAuthenticationServerInfo As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                     ByVal intListIndex As Integer, _
                                     ByVal objAuthenticationServerInfoList As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList, _
                                     ByRef strErrorResource As String) As Boolean

        ' Reset so a passing check leaves an empty resource ID for the caller.
        strErrorResource = ""

        ' A False result from Execute means the entry failed; the Validater's current error status
        ' and format pattern become the message resource ID.
        If Define.Validater.Execute(objAuthenticationServerInfo) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' 全設定を検証
    ''' </summary>
    ''' <param name="objServerSetting">サーバー設定</param>
    ''' <param name="IsError">エラーならtrue</param>
    Public Shared Sub AllValidator(objServerSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthMode, ByRef IsError As Boolean)

        'ユーザー認証共通設定
        If Not Define.Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) Then
            ' IsError is only ever set to True here and never cleared, so a caller can pass the
            ' same flag through several checks and any failure stays recorded.
            IsError = True
        End If
    End Sub

    ''' <summary>
    ''' 認証サーバー設定重複チェック
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo">検証する認証サーバー設定</param>
    ''' <param name="intListIndex">リストのインデックス</param>
    ''' <param name="objAuthenticationServerInfoList">認証サーバー設定一覧</param>
    Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                     ByVal intListIndex As Integer, _
                                     ByVal objAuthenticationServerInfoList As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

        'サーバーIDの重複チェック
        Dim ano As Boolean = False
        ' Looks for another entry with the same ServerName and stops at the first match. The entry
        ' at intListIndex is skipped, and other entries with an empty name are ignored, so an
        ' empty name never counts as a duplicate. An intListIndex outside the list, such as -1,
        ' skips nothing, so every entry is compared. Example: names A, empty, B, with intListIndex
        ' 0 and a candidate named B: i=0 is skipped, i=1 is empty, and i=2 matches, so the result
        ' is True.
        With objAuthenticationServerInfoList
            Dim i As Integer
            For i = 0 To .Count - 1
                Dim objAuthenticationServerInfoOth As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo = .Item(i)
                If i <> intListIndex Then
                    If objAuthenticationServerInfoOth.ServerName <> "" Then
                        If objAuthenticationServerInfoOth.ServerName = objAuthenticationServerInfo.ServerName Then
                            ano = True
                            Exit For
                        End If
                    End If
                End If
            Next i
        End With

        Return ano

    End Function

    ''' <summary>
    ''' FunctionLimit3Way
    ''' </summary>
    Public Shared Function GetFunctionLimit3Way() As ArrayList

        ' Three choices in display order: colour and black, black only, and not permitted. The
        ' keys All, BlackOnly and Off are fixed strings, and only the labels come from resources.
        Dim funclimits As New ArrayList

        funclimits.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("All", Library.CResource.GetResource("EnableColorBlack", "", "")))
        funclimits.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("BlackOnly", Library.CResource.GetResource("EnableBlackOnly", "", "")))
        funclimits.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Off", Library.CResource.GetResource("NonPermission", "", "")))

        Return funclimits

    End Function

    ''' <summary>
    ''' FunctionLimitAddressManualInput
    ''' </summary>
    Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList

        ' Same pattern as GetFunctionLimit3Way, with the keys On, FaxOnly and Off. Off shares the
        ' NonPermission label used by the three-way list.
        Dim funclimits As New ArrayList

        funclimits.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("On", Library.CResource.GetResource("Permission", "", "")))
        funclimits.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("FaxOnly", Library.CResource.GetResource("FaxOnly", "", "")))
        funclimits.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Off", Library.CResource.GetResource("NonPermission", "", "")))

        Return funclimits

    End Function


#End Region

End Class

End Namespace
