' Helpers for the authentication-server part of the auth settings: the list-view column layout,
' the LDAP auth-method choice list, and validation of the server info list. Validator runs the
' shared Define.Validater constraint check on one entry and then IsDuplicate against its siblings,
' reporting a resource key through a ByRef string. AllValidator walks the whole list and flags
' each entry that fails. IsEdited and IsError combine flags of the server list and the function
' limit, and IsEdited also reads the default-server flag. The SUBITEM constants fix each column's
' sub-item index for CreateListColumns.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Converter
Imports System.Windows.Forms

Namespace Utility

    ''' <summary>
    '''     設定(認証関連)-認証サーバー設定クラス
    ''' </summary>
    Public Class CAuthServerSetting

        '-----------------------------------------------------------------------
        ' 定数・変数宣言領域
        '-----------------------------------------------------------------------
#Region "定数・変数"

        ''' <summary>
        ''' リストのサブアイテム位置
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        ''' <summary>
        ''' The four indexes run 0 to 3 in display order, and CreateListColumns adds its columns in
        ''' this same order.
        ''' </summary>
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

#End Region

#Region "編集処理"

        ''' <summary>
        ''' 編集されているかどうかを返す
        ''' </summary>
        Public Shared Function IsEdited(ByVal objServerSetting As DataObjectV401.Device.UserAuth.Parameter.CServerSetting) As Boolean

            ' Any one of the three flags is enough, and OrElse stops at the first True, so later
            ' properties are not read; unlike IsError, this also counts DefaultServerModifyFlag.
            If objServerSetting.AuthenticationServerInfoList.IsEdited = True OrElse _
               objServerSetting.FunctionLimit.IsModified = True OrElse _
               objServerSetting.DefaultServerModifyFlag = True Then
                Return True
            End If

            Return False

        End Function

#End Region

#Region "エラー処理"

        ''' <summary>
        ''' エラーが発生しているかを返す
        ''' </summary>
        Public Shared Function IsError(ByVal objServerSetting As DataObjectV401.Device.UserAuth.Parameter.CServerSetting) As Boolean

            ' Only the server list and the function limit are consulted; the default-server flag
            ' plays no part in the error result.
            If objServerSetting.AuthenticationServerInfoList.IsError = True OrElse _
               objServerSetting.FunctionLimit.IsError = True Then
                Return True
            End If

            Return False

        End Function

#End Region

#Region "リスト関連"

        ''' <summary>
        '''     リストカラム作成
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            Dim m_ListColumnCollection As New CListView.CListColumnCollection

            With m_ListColumnCollection
                ' Widths are 65, 40 and 100, then -2 for the server type column, which is the last
                ' one added.
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return m_ListColumnCollection

        End Function

        ''' <summary>
        ''' リストカラムにカラム作成
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)

            With lstView
                ' ListView.Clear removes all items as well as all columns, so rows must be added
                ' again after this call.
                .Clear()
                Dim m_ListColumn As CListView.CListColumn
                For Each m_ListColumn In objListColumnCollection
                    With m_ListColumn
                        ' Each column object adds itself to the view's column collection, in the
                        ' order the collection enumerates them.
                        .AddColumn(lstView.Columns)
                    End With
                Next
            End With

        End Sub

#End Region

#Region "サーバー設定-認証サーバー-認証サーバー情報コンボボックスリスト作成処理"

        ''' <summary>
        '''     LDAP認証項目設定リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetLdapAuthenticationItemList() As ArrayList

            '認証方式
            Dim m_tmpAuthenticationItemLitItem As New ArrayList
            ' Simple and Sasl are fixed value strings; only the display text comes from resources.
            With m_tmpAuthenticationItemLitItem
                ' 認証方式（Simple)"
                .Add(New CComboBoxListItem( _
                    "Simple", _
                    Library.CResource.GetResource("AuthenticationMethod_Simple", "", "")))
                ' 認証方式（Sasl)"
                .Add(New CComboBoxListItem( _
                    "Sasl", _
                    Library.CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
            End With

            Return m_tmpAuthenticationItemLitItem

        End Function

#End Region

#Region "サーバー設定( 認証サーバー情報 )-認証サーバー"

        ''' <summary>
        ''' 認証サーバー情報の妥当性チェック
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthenticationServerInfo As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                          ByVal intListIndex As Integer, _
                                          ByVal objAuthenticationServerInfoList As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfoList, _
                                          ByRef strErrorResource As String) As Boolean

            ' Cleared first, so an entry that passes leaves the caller with an empty key.
            strErrorResource = ""

            ' 制約チェック
            If Not Define.Validater.Execute(objAuthenticationServerInfo) Then
                ' ErrorStatus and ErrorFormatPatternValue are shared state on Define.Validater set
                ' by the Execute call just above, so they must be read before any other validation
                ' runs.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' 重複チェック
            If IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then
                ' Reached only when the constraint check passed; the entry is marked as a
                ' duplicate and ServerName is recorded as the failing item on the shared
                ' validator.
                objAuthenticationServerInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                strErrorResource = "ValidateError_ServerNameDuplicated"
                Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                Return False
            End If

            ' Both failure paths have already returned, so strErrorResource is still empty at this
            ' point.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 全認証サーバー情報の妥当性チェック
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfoList)

            ' The error key is reused across iterations and is not read after the loop; Validator
            ' clears it on each call.
            Dim m_strErrorResource As String = ""
            Dim m_intListIndex As Integer = 0

            With objAuthenticationServerInfoList
                For m_intListIndex = 0 To .Count - 1
                    ' Entries whose IsEntry is False are not validated and keep their current
                    ' EditFlag.
                    If .Item(m_intListIndex).IsEntry = True Then
                        ' The list itself is passed along so that IsDuplicate can compare this
                        ' entry with all the others.
                        If Validator(.Item(m_intListIndex), m_intListIndex, objAuthenticationServerInfoList, m_strErrorResource) = False Then
                            ' Every failure ends as OnError here, including a duplicate
                            ' that Validator had just marked OnErrorDuplicate.
                            .Item(m_intListIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                Next
            End With

        End Sub

        ''' <summary>
        ''' 認証サーバー情報の重複チェック処理
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo">認証サーバー情報インスタンス</param>
        ''' <param name="intListIndex">認証サーバー情報リストインデックス</param>
        ''' <param name="objAuthenticationServerInfoList">認証サーバー情報リストインスタンス</param>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                            ByVal intListIndex As Integer, _
                                            ByVal objAuthenticationServerInfoList As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

            ' Starts False, so an empty list or one with no match returns False.
            Dim m_blnIsDuplicate As Boolean = False
            Dim m_intRemoteEntryIndex As Integer

            With objAuthenticationServerInfoList
                For m_intRemoteEntryIndex = 0 To .Count - 1
                    With .Item(m_intRemoteEntryIndex)
                        ' The entry at intListIndex is the one being checked, so it is skipped,
                        ' and empty names never count as duplicates. Example: with names A, B, A,
                        ' checking index 2 finds index 0 and returns True, while checking index 1
                        ' returns False. If intListIndex lies outside the list, such as -1, no
                        ' entry is skipped.
                        If m_intRemoteEntryIndex <> intListIndex _
                            AndAlso .ServerName <> "" _
                            AndAlso .ServerName = objAuthenticationServerInfo.ServerName Then
                            m_blnIsDuplicate = True
                            ' Stops at the first match; which entry matched is not reported.
                            Exit For
                        End If
                    End With
                Next
            End With

            Return m_blnIsDuplicate

        End Function

#End Region

    End Class

End Namespace
