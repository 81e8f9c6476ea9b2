' Static helpers for the authentication server settings screen: edited and error checks on a
' server-setting object, the list view column layout, the LDAP authentication-method combo items,
' and validation of server entries. CreateListColumns builds the column set that ResetListColumns
' then applies to a ListView, and the SUBITEM_* constants give each column's index. Validator runs
' the single-item check in Define.Validater first and the server-name duplicate check in
' IsDuplicate second. AllValidator runs Validator over a whole list and flags every entry that
' fails.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace Utility
Public Class CAuthServerSetting
    ''' <summary>
    ''' Column indexes passed to CreateListColumns, so the columns appear in the order status,
    ''' number, name, server type.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SERVER_TYPE As Integer = 3

    ''' <summary>
    ''' A server setting counts as edited if any one of three things changed: the server list, the
    ''' function limit, or the default-server modify flag. CAuthSetting.IsEditedServerSetting checks
    ''' only the first two.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting) As Boolean
        If objServerSetting.AuthenticationServerInfoList.IsEdited _
        OrElse objServerSetting.FunctionLimit.IsModified _
        OrElse objServerSetting.DefaultServerModifyFlag Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only the server list and the function limit feed the error state, so DefaultServerModifyFlag
    ''' can make a setting edited but never in error.
    ''' </summary>
    Public Shared Function IsError(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting) As Boolean
        If objServerSetting.AuthenticationServerInfoList.IsError _
        OrElse objServerSetting.FunctionLimit.IsError Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Lan利用者登録コントロールのListフォーマット情報
    ''' </summary>
    ''' <returns>ListFormat</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
        With objListColumnCollection
            ' The first three columns get fixed widths of 65, 40 and 100, while the last column is
            ' given -2.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName"), 100, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType"), -2, HorizontalAlignment.Left, True))
        End With
        Return objListColumnCollection
    End Function
    ''' <summary>
    ''' 指定されたListFormatにしたがって、ListViewを再初期化します。
    ''' </summary>
    ''' <param name="objListColumnCollection">ListFormat</param>
    ''' <param name="lstView">初期化するListView</param>
    ''' <remarks></remarks>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        Dim objListColumn As MainControl.CListView.CListColumn
        With lstView
            ' ListView.Clear removes the existing columns as well as the items, so calling this
            ' again rebuilds the layout instead of adding duplicate columns.
            .Clear()
            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    Public Shared Function GetLdapAuthenticationItemList() As ArrayList
        Dim list As New ArrayList
        With list
            ' Each item pairs a fixed key string with display text read from CResource, so the key
            ' stays the same whatever the display language.
            .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple")))
            .Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl")))
        End With
        Return list
    End Function
    Public Shared Function Validator(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                     ByVal intListIndex As Integer, _
                                     ByVal objAuthenticationServerInfoList As Device.UserAuth.Parameter.CAuthenticationServerInfoList, _
                                     ByRef strErrorResource As String) As Boolean
        ' The error key is cleared on entry so that an empty string on return means success. If
        ' the single-item check fails, the method returns before the duplicate check and leaves
        ' EditFlag unchanged.
        strErrorResource = ""

        '単項目チェック
        If Not Define.Validater.Execute(objAuthenticationServerInfo) Then
            strErrorResource = CValidateError.ToResource( _
                      Define.Validater.ErrorStatus, _
                      Define.Validater.ErrorFormatPatternValue _
                      )
            Return False
        End If

        '関連チェック

        'サーバー名重複チェック
        If IsDuplicate(objAuthenticationServerInfo, _
                     intListIndex, _
                     objAuthenticationServerInfoList) Then
            ' A duplicate name marks the entry OnErrorDuplicate and records ServerName as the
            ' failing item, so the caller knows which field to point at.
            objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
            strErrorResource = "ValidateError_ServerNameDuplicated"
            Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
            Return False
        End If

        ' Both failure paths return early, so the string is still empty here and this always
        ' returns True.
        Return strErrorResource = ""
    End Function
    ''' <summary>
    ''' Checks each entry whose IsEntry is true against the whole list. The error key is thrown away
    ''' and each failing entry is set to OnError, which replaces the OnErrorDuplicate that Validator
    ''' sets. For example, if entries 0 and 2 are both named "A", each finds the other and both end
    ''' up OnError.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As Device.UserAuth.Parameter.CAuthenticationServerInfoList)
        Dim strErrorResource As String = ""
        With objAuthenticationServerInfoList
            For i As Integer = 0 To .Count - 1
                ' AndAlso skips Validator for entries that are not entries, so those keep their
                ' current EditFlag.
                If .Item(i).IsEntry AndAlso Not Validator(.Item(i), i, objAuthenticationServerInfoList, strErrorResource) Then
                    .Item(i).EditFlag = CEnumDefine.EEditFlag.OnError
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' サーバー名重複チェック
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo"></param>
    ''' <param name="intListIndex"></param>
    ''' <param name="objAuthenticationServerInfoList"></param>
    ''' <returns></returns>
    Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                       ByVal intListIndex As Integer, _
                                       ByVal objAuthenticationServerInfoList As Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
        ' The method stops at the first match. The entry at intListIndex and entries with an empty
        ' ServerName are never compared. An index outside the list, such as -1 for a new entry,
        ' skips nothing, and a candidate with an empty name can never match.
        Dim blnIsDuplicateServerName As Boolean = False

        With objAuthenticationServerInfoList
            For i As Integer = 0 To .Count - 1
                With .Item(i)
                    If i = intListIndex _
                    OrElse .ServerName = "" Then
                        ''自分自身のエントリ、エントリされていないエントリは対象外
                        Continue For
                    End If
                    If .ServerName = objAuthenticationServerInfo.ServerName Then
                        blnIsDuplicateServerName = True
                        Exit For
                    End If
                End With
            Next
        End With

        Return blnIsDuplicateServerName
    End Function
End Class
End Namespace
