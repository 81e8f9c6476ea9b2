' Shared helpers for the user-authentication settings screens, in three classes: LDAP data-search
' settings, operation-lock (prohibition) settings, and authentication-server detail settings.
' Every class builds ArrayLists of CComboBoxListItem, each pairing a fixed stored value with a
' caption looked up through CResource, and forwards its edited and error checks to the data object
' it is given. The LDAP and server-detail classes also run Define.Validater. When validation
' fails, they read the validator's shared ErrorStatus and ErrorFormatPatternValue right after the
' call and turn them into an error resource name through CValidateError. None of the classes keeps
' state of its own, so callers can use any member at any time.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed

Namespace Utility
''' <summary>
''' Helpers for the LDAP data-search screen: the authentication-method and sync-server choices, plus
''' edit, error and validation checks on a CAuthDataSearch.
''' </summary>
Public Class CAuthLdapServerSetting

    ''' <summary>
    ''' LDAP選択リストアイテム
    ''' </summary>
    ''' <param name="IsFipsMode">FipsMode設定</param>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetAuthenticationMethodItemList(ByVal IsFipsMode As Boolean) As ArrayList
        ' The FIPS flag decides how many choices appear. With IsFipsMode False the list holds five
        ' items in the order DigestMd5, Ntlmv1, Ntlmv2, Simple, GssSpnego. With True only Simple
        ' and GssSpnego remain, so the three other methods can never be picked in FIPS mode.
        Dim objArrayList As New ArrayList
        With objArrayList
            ' DigestMd5, Ntlmv1, Ntlmv2
            If (IsFipsMode = False) Then
                .Add(New CComboBoxListItem("DigestMd5", CResource.GetResource("AuthDataSearch_AuthenticationMethod_DigestMd5")))
                .Add(New CComboBoxListItem("Ntlmv1", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv1")))
                .Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv2")))
            End If

            ' Simple
            .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Simple")))
            ' GssSpnego
            .Add(New CComboBoxListItem("GssSpnego", CResource.GetResource("AuthDataSearch_AuthenticationMethod_GssSpnego")))
        End With
        Return objArrayList

    End Function

    ''' <summary>
    ''' ユーザー情報同期サーバーリストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetSynchronizedServerItemList() As ArrayList
        ' Value and caption are the same number text, so the selected value can be read straight
        ' back as the server count.
        Dim objArrayList As New ArrayList
        Dim intCount As Integer = 0
        With objArrayList
            ' The bounds are inclusive, giving 21 items from "0" to "20" in ascending order.
            For intCount = 0 To 20
                .Add(New CComboBoxListItem(CStr(intCount), CStr(intCount)))
            Next
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' LDAP認証検索設定画面のユーザー情報同期サーバー変更チェック
    ''' </summary>
    ''' <param name="objAuthDataSearch">CAuthDataSearch</param>
    ''' <returns>変更したらTrue</returns>
    Public Shared Function IsEdited(ByVal objAuthDataSearch As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthDataSearch) As Boolean
        ' The edited state is decided entirely by the data object; this wrapper adds no logic.
        Return objAuthDataSearch.IsEdited()
    End Function

    ''' <summary>
    ''' LDAP認証検索設定画面のユーザー情報同期サーバーエラーチェック
    ''' </summary>
    ''' <param name="objAuthDataSearch">CAuthDataSearch</param>
    ''' <returns>エラーならTrue</returns>
    Public Shared Function IsError(ByVal objAuthDataSearch As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthDataSearch) As Boolean
        ' The error state is likewise decided entirely by the data object.
        Return objAuthDataSearch.IsError()
    End Function

    ''' <summary>
    ''' Returns True when the search settings pass validation, and False with strErrorResource set
    ''' to the error resource otherwise.
    ''' </summary>
    Public Shared Function Validator(ByVal objAuthDataSearch As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthDataSearch, ByRef strErrorResource As String) As Boolean
        ' Cleared first so a passing call always leaves an empty resource name behind, whatever
        ' the caller passed in.
        strErrorResource = ""
        If Define.Validater.Executes(objAuthDataSearch) = False Then
            ' ErrorStatus and ErrorFormatPatternValue are shared validator members filled by the
            ' Executes call just made, so they must be read before any other validation runs.
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        Return True
    End Function

End Class

''' <summary>
''' Combo lists for the lock settings of general operations, plus edit and error checks on a
''' COperationLevel.
''' </summary>
Public Class CAuthProhibitionSetting


#Region " Method "

    ''' <summary>
    ''' 優先するジョブの変更リストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            ' CStr turns the Booleans into the text "False" and "True", so the stored value is the
            ' lock flag as a string. Permission (not locked) is always listed first, before
            ' Prohibition.
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' ジョブの削除リストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetDeleteJobLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' アドレス帳の設定リストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetAddressLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' 倍率のリストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetMagnificationLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' 送信元アドレスのリストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetFromAddressLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            ' Unlike the other lock lists, this one is three-way and stores named modes rather
            ' than Boolean text.
            .Add(New CComboBoxListItem("Allow", CResource.GetResource("Enabled")))
            .Add(New CComboBoxListItem("FixedAdminAddr", CResource.GetResource("Prohibition_AdminAddress")))
            .Add(New CComboBoxListItem("PriorityUserAddr", CResource.GetResource("Prohibition_UserAddress")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' 登録データの編集からの上書きコピーを使用するのリストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetOverlayLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' オプション機能の一覧のリストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetAuthDataRegisterLockItemList() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' 一般操作に対してのチェック
    ''' </summary>
    ''' <param name="objOperationLevel">チェック対象のオブジェクト</param>
    ''' <returns>変更していればtrue</returns>
    Public Shared Function IsEdited(ByVal objOperationLevel As COperationLevel) As Boolean
        ' Forwards to the operation-level object, which alone decides the edited state.
        Return objOperationLevel.IsEdited()
    End Function

    ''' <summary>
    ''' 一般操作に対してのエラーのチェック
    ''' </summary>
    ''' <param name="objOperationLevel">チェック対象のオブジェクト</param>
    ''' <returns>エラーならtrue</returns>
    Public Shared Function IsError(ByVal objOperationLevel As COperationLevel) As Boolean
        ' Forwards to the operation-level object, which alone decides the error state.
        Return objOperationLevel.IsError()
    End Function

#End Region

End Class


''' <summary>
''' <remarks>ユーザー認証画面のユーティリティークラス</remarks>
''' </summary>
Public Class CAuthServerDetailSetting

#Region " Const "
    ''' <summary>
    ''' Column indices for the server list. CreateListColumns passes them as each column's index,
    ''' and they follow the order the columns are added, from 0 to 3.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0                   'アイコン列番号
    Public Const SUBITEM_NUMBER As Integer = 1                      '№列番号
    Public Const SUBITEM_NAME As Integer = 2                        'ドメイン列番号
    Public Const SUBITEM_SERVER_TYPE As Integer = 3                 'サーバー種類列番号

#End Region

#Region " Method "


    ''' <summary>
    ''' 認証サーバー画面の変更チェック
    ''' </summary>
    ''' <param name="objServerSetting">CAuthSetting</param>
    ''' <returns>変更したらTrue</returns>
    Public Shared Function IsEdited(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        ' Only the server part of the CAuthSetting is checked here, through IsServerEdited rather
        ' than a whole-object check.
        Return objServerSetting.IsServerEdited()
    End Function

    ''' <summary>
    ''' 認証サーバー画面のエラーチェック
    ''' </summary>
    ''' <param name="objServerSetting">CAuthSetting</param>
    ''' <returns>エラーならTrue</returns>
    Public Shared Function IsError(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
        ' Likewise checks only the server part, through IsServerError.
        Return objServerSetting.IsServerError()
    End Function

    ''' <summary>
    ''' 一覧ListColumnの生成
    ''' </summary>
    ''' <returns>CListColumnCollection</returns>
    Public Shared Function CreateListColumns() As CListColumnCollection

        ' Columns are added in index order: status icon, number, domain name, then server type.
        Dim objListColumnCollection As New CListColumnCollection()
        With objListColumnCollection
            .Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, Windows.Forms.HorizontalAlignment.Center, True))
            .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName"), 100, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType"), -2, Windows.Forms.HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' 一覧ListColumnの再設定
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' ListView.Clear removes both the items and the columns, so the view is emptied
            ' completely before the columns are rebuilt.
            .Clear()
            For Each objItem As CListColumn In objListColumnCollection
                ' Each column adds itself to the view's Columns in the collection's order, so the
                ' display order follows the order used in CreateListColumns.
                objItem.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' LDAP認証種類選択リストアイテム
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetLdapAuthenticationItemList() As ArrayList
        ' Two LDAP bind kinds are offered, Simple and Sasl, in that order.
        Dim objArrayList As New ArrayList
        With objArrayList
            ' Simple
            .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple")))
            ' Sasl
            .Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl")))
        End With
        Return objArrayList
    End Function


    ''' <summary>
    ''' Validates the mode's ServerSetting together with its IsAuthenticationCash flag, and returns
    ''' the error resource the same way as the LDAP search validator.
    ''' </summary>
    Public Shared Function Validator(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthMode, _
                                     ByVal intListIndex As Integer, ByRef strErrorResource As String) As Boolean
        strErrorResource = ""
        If Define.Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        Return True

    End Function


    ''' <summary>
    ''' Validates a single server entry.
    ''' </summary>
    Public Shared Function Validator(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                     ByVal intListIndex As Integer, _
                                     ByVal objAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList, _
                                     ByRef strErrorResource As String) As Boolean
        strErrorResource = ""
        If Define.Validater.Execute(objAuthenticationServerInfo) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        ' This check is only reached after validation has passed with strErrorResource still
        ' empty, so it returns True.
        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' On failure this only sets IsError to True and never sets it back to False. The caller must
    ''' therefore start with False, and can then gather results from several calls into one flag.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthMode, _
                                   ByRef IsError As Boolean)
        Dim strErrorResource As String = ""
        Dim intIndex As Integer = 0

        If Define.Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
            IsError = True
        End If

    End Sub

    ''' <summary>
    ''' Reports whether another entry in the list already uses the same server name as the given
    ''' entry.
    ''' </summary>
    Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                     ByVal intListIndex As Integer, _
                                     ByVal objAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
        Dim bReturn As Boolean = False
        With objAuthenticationServerInfoList
            For Index As Integer = 0 To .Count - 1
                With objAuthenticationServerInfoList(Index)
                    ' The entry at intListIndex is skipped so an entry never matches itself, and
                    ' blank names never count as duplicates. For example, with names "a", "", "a",
                    ' checking "a" at index 0 finds index 2 and returns True. An index of -1
                    ' compares against every entry.
                    If (Index <> intListIndex AndAlso .ServerName <> "" AndAlso .ServerName = objAuthenticationServerInfo.ServerName) Then
                        bReturn = True
                        ' Stops at the first match, because one duplicate is enough for the
                        ' result.
                        Exit For
                    End If
                End With
            Next
        End With
        Return bReturn
    End Function

#End Region

#Region " Method "

    ''' <summary>
    '''  3WAY取得リスト１(すべて、単色のみ、OFF)
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetFunctionLimit3Way() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            ' Three-way permission in the order colour and black, black only, then not permitted.
            .Add(New CComboBoxListItem("All", CResource.GetResource("EnableColorBlack")))
            .Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("EnableBlackOnly")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' 宛先直接入力リストアイテム(ON,FAXOnly,OFF)
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            ' Direct address entry can be allowed fully, limited to fax, or refused.
            .Add(New CComboBoxListItem("On", CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission")))
        End With
        Return objArrayList
    End Function

    ''' <summary>
    ''' モノクロ取得リスト(すべて、OFF)
    ''' </summary>
    ''' <returns>ComboBoxListItem</returns>
    Public Shared Function GetFunctionLimitMonochrome2Way() As ArrayList
        Dim objArrayList As New ArrayList
        With objArrayList
            ' Two-way variant of the permission list with no black-only step: All or Off.
            .Add(New CComboBoxListItem("All", CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission")))
        End With
        Return objArrayList
    End Function

#End Region


End Class


End Namespace
