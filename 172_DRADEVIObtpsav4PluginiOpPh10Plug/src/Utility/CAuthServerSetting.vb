' Shared helpers for the authentication server settings screen. They check a CServerSetting for
' edits and errors, build the four-column server list, supply the LDAP authentication method combo
' items, and validate server entries. Validator runs the common Define.Validater on one entry and
' then checks its ServerName against the rest of the list through IsDuplicate. AllValidator calls
' Validator for each entry whose IsEntry() is true. Failures come back in two ways: as a resource
' key through the ByRef string, and as an EditFlag set on the entry.
#Region "インポートステートメント"

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define

#End Region

#Region "認証サーバ設定画面編集クラス"

Namespace Utility
Public Class CAuthServerSetting

#Region "変数定義"

    'リスト列挙型定数
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    ''' <summary>
    ''' Indexes run 0 to 3 in the same order CreateListColumns adds the columns, so a new column
    ''' needs the next free number here.
    ''' </summary>
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_SERVER_TYPE As Integer = 3

#End Region

#Region "認証サーバ設定"

    ''' <summary>
    ''' [認証サーバ設定]の変更をチェックする
    ''' </summary>
    ''' <param name="objServerSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsEdited(ByVal objServerSetting As CServerSetting) As Boolean

        ' The nested checks reach False only when nothing changed. For example, if only
        ' DefaultServerModifyFlag is set, the result is still True.
        If Not objServerSetting.AuthenticationServerInfoList.IsEdited Then
            If Not objServerSetting.FunctionLimit.IsModified Then
                If Not objServerSetting.DefaultServerModifyFlag Then
                    '変更ない場合
                    Return False
                End If
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' [認証サーバ設定]のエラーをチェックする
    ''' </summary>
    ''' <param name="objServerSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsError(ByVal objServerSetting As CServerSetting) As Boolean

        ' Unlike IsEdited, DefaultServerModifyFlag is not consulted. An error comes only from the
        ' server list or the function limit.
        If Not objServerSetting.AuthenticationServerInfoList.IsError AndAlso _
            Not objServerSetting.FunctionLimit.IsError Then
            'エラーなし
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' 認証サーバリスト一覧のカラムコレクションを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName"), 100, HorizontalAlignment.Left, True))
            ' A width of -2 is the WinForms ListView value for sizing to the header, and on the
            ' last column it fills the remaining width.
            .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType"), -2, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection

    End Function

    ''' <summary>
    ''' 認証サーバリスト一覧のカラムを再設定する
    ''' </summary>
    ''' <param name="objListColumnCollection"></param>
    ''' <param name="lstView"></param>
    ''' <remarks></remarks>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

        Dim objListColumn As MainControl.CListView.CListColumn

        With lstView
            ' ListView.Clear removes the items as well as the columns, so any rows must be loaded
            ' again after this call.
            .Clear()
            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Ldap認証方式を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLdapAuthenticationItemList() As ArrayList

        ' A new ArrayList is built on each call, so a caller can change it without affecting other
        ' combo boxes.
        Dim objAuthenticationItemList As New ArrayList
        With objAuthenticationItemList
            .Add(New v2.Library.Combo.CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple")))
            .Add(New v2.Library.Combo.CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl")))
        End With
        Return objAuthenticationItemList

    End Function

    ''' <summary>
    ''' 「認証サーバ設定」のバリデートを行う
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo"></param>
    ''' <param name="intListIndex"></param>
    ''' <param name="objAuthenticationServerInfoList"></param>
    ''' <param name="strErrorResource"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As Parameter.CAuthenticationServerInfoList, ByRef strErrorResource As String) As Boolean

        ' The string is cleared first so that on success the ByRef value is empty rather than
        ' holding a previous error.
        strErrorResource = ""

        ' Field-level validation runs first. On failure, the resource key is built from the
        ' validator's status and format pattern, and the duplicate check is skipped.
        If Not Define.Validater.Execute(objAuthenticationServerInfo) Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        If IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then
            ' This replaces any earlier flags with Appended|OnError. AllValidator later overwrites
            ' it again with Modified|OnError.
            objAuthenticationServerInfo.EditFlag = EEditFlag.Appended Or EEditFlag.OnError
            strErrorResource = "ValidateError_ServerNameDuplicated"
            ' Records ServerName as the failing item so the caller can point at that field.
            Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
            Return False
        End If
        ' Both failure paths have already returned, so this point is only reached with an empty
        ' string.
        If strErrorResource = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 「認証サーバ設定」のバリデートを行う（全項目）
    ''' </summary>
    ''' <param name="objAuthenticationServerInfoList"></param>
    ''' <remarks></remarks>
    Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList)

        ' Only entries where IsEntry() is true are validated. A failing entry is flagged
        ' Modified|Error, which overwrites what Validator set. Passing entries keep their flags, so
        ' an old Error flag is not cleared here.
        Dim intIndex As Integer
        Dim strErrorResource As String = ""
        intIndex = 0
        With objAuthenticationServerInfoList
            ' The loop index is passed as intListIndex so that IsDuplicate skips comparing the
            ' entry with itself.
            For intIndex = 0 To .Count - 1
                If .Item(intIndex).IsEntry() Then
                    If Not Validator(.Item(intIndex), intIndex, objAuthenticationServerInfoList, strErrorResource) Then
                        .Item(intIndex).EditFlag = EEditFlag.Modified Or EEditFlag.OnError
                    End If
                End If
            Next

        End With

    End Sub

    '認証サーバー情報が重複しているかの判定
    Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                       ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        ' Stays False when no other entry has the same non-empty name, which includes an empty
        ' list.
        IsDuplicate = False
        For intIndex As Integer = 0 To objAuthenticationServerInfoList.Count - 1

            With objAuthenticationServerInfoList.Item(intIndex)
                If intIndex = intListIndex Then
                    '自分自身はスキップ
                    Continue For
                End If

                ' Unused slots with an empty ServerName never count, so an entry with an empty
                ' name is never reported as a duplicate.
                If .ServerName = "" Then
                    '登録していない場合
                    Continue For
                End If
                ' For example, with the list [A, "", B] and "B" checked at index 0, index 1 is
                ' skipped as empty and index 2 matches, so the result is True.
                If .ServerName = objAuthenticationServerInfo.ServerName Then
                    'サーバー名が一致
                    Return True
                End If

            End With
        Next

    End Function

#End Region

End Class
End Namespace

#End Region
