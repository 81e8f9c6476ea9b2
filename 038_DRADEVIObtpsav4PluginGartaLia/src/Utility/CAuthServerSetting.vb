' Holds the shared helpers for the authentication-server settings screen: edit and error checks on
' a CServerSetting, column setup for the server list view, the LDAP authentication-method choices,
' and validation of server entries. Validator first runs the shared Define.Validater on one entry
' and then calls IsDuplicate against the rest of the list. AllValidator calls Validator for each
' entry in the list. CreateListColumns builds the column definitions from the SUBITEM_ constants,
' and ResetListColumns rebuilds a ListView's headers from that collection.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView

Namespace Utility
    ''' <summary>
    ''' 認証サーバー設定 static共通利用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthServerSetting

        ''' <summary>
        ''' These sub-item indexes are passed to CListColumn in CreateListColumns. Their values 0 to
        ''' 3 match the order in which the columns are added.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

        ''' <summary>
        ''' 認証サーバー設定の編集有無をチェックします。
        ''' </summary>
        ''' <param name="objServerSetting">チェック対象のCServerSettingオブジェクト</param>
        ''' <returns>True:編集内容あり False:編集内容なし</returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objServerSetting As CServerSetting) As Boolean
            With objServerSetting
                ' The checks short-circuit: the first changed part returns True, and the later
                ' parts are not examined.
                If .AuthenticationServerInfoList.IsEdited() Then
                    Return True
                End If
                If .FunctionLimit.IsModified Then
                    Return True
                End If
                ' A change to the default-server choice counts as an edit even when the server
                ' list and function limits are unchanged.
                If .DefaultServerModifyFlag Then
                    Return True
                End If
                Return False
            End With
        End Function

        ''' <summary>
        ''' 認証サーバー設定のInputError有無をチェックします。
        ''' </summary>
        ''' <param name="objServerSetting">チェック対象のCServerSettingオブジェクト</param>
        ''' <returns>True:入力エラーあり False:入力エラーなし</returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objServerSetting As CServerSetting) As Boolean
            '認証サーバー設定すべてのInputチェック
            With objServerSetting
                'AuthenticationInfoのErrorチェック
                If .AuthenticationServerInfoList.IsError() Then
                    Return True
                End If
                ' Unlike IsEdited, this check does not look at DefaultServerModifyFlag. Only the
                ' server list and the function limits can report errors.
                If .FunctionLimit.IsError Then
                    Return True
                End If
                Return False
            End With
        End Function

        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName", "", ""), 100, HorizontalAlignment.Left, True))
                ' This column's width argument is -2, while the other three columns get fixed
                ' numbers.
                .Add(New CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As CListColumn
            With lstView
                'ColumnHeaderの作成
                .Clear()
                ' Columns are added in collection order, so the on-screen order follows the order
                ' of the Add calls in CreateListColumns.
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
        ''' <summary>
        ''' 認証一覧
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLdapAuthenticationItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                'Simple, Sasl
                .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
                ' The keys "Simple" and "Sasl" are the stored values. The resource texts are only
                ' used for display.
                .Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
            End With
            Return objList
        End Function


        ''' <summary>
        ''' 認証サーバ情報のバリデータチェック
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo"></param>
        ''' <param name="intListIndex"></param>
        ''' <param name="objAuthenticationServerInfoList"></param>
        ''' <param name="strErrorResource"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList, ByRef strErrorResource As String) As Boolean
            ' The error resource is cleared first, so the caller sees "" when validation succeeds.
            strErrorResource = ""

            ' Define.Validater is shared state. ErrorStatus and ErrorFormatPatternValue are read
            ' straight after Execute, so no other validation may run in between. A field-level
            ' failure returns here, before any duplicate check.
            If Not Define.Validater.Execute(objAuthenticationServerInfo) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' A duplicate name marks the entry as OnError here and records ServerName as the
            ' failing item on the shared validator, so the screen can point to that field.
            If CAuthServerSetting.IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then
                'EditStatus変更
                objAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                strErrorResource = "ValidateError_ServerNameDuplicated"
                Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                Return False
            End If

            ' Both failing paths have already returned, so reaching this point with an empty
            ' resource gives True.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 認証サーバーリスト内すべてのValidateを行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList)
            Dim i As Integer
            Dim str As String = ""
            ' The same str variable is passed to every Validator call and overwritten each time,
            ' so the individual error texts are not kept.
            i = 0

            With objAuthenticationServerInfoList
                For i = 0 To .Count - 1
                    ' AndAlso skips validation for items that are not entries, and their EditFlag
                    ' is left unchanged. For duplicates Validator has already set OnError, so
                    ' setting it again changes nothing.
                    If .Item(i).IsEntry AndAlso Not CAuthServerSetting.Validator(.Item(i), i, objAuthenticationServerInfoList, str) Then
                        .Item(i).EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' 重複チェック サーバ名がリスト内で重複している場合にはTrue
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo"></param>
        ''' <param name="intListIndex"></param>
        ''' <param name="objAuthenticationServerInfoList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim blnIsDuplicate As Boolean = False

            Dim i As Integer

            With objAuthenticationServerInfoList
                For i = 0 To .Count - 1
                    Dim objServerInfo As CAuthenticationServerInfo = .Item(i)
                    ' The entry at intListIndex is skipped so that an item is not compared with
                    ' itself. An index outside the list, for example -1, skips nothing, so the
                    ' item is compared against every entry.
                    If i = intListIndex Then
                        'Do Nothing
                    ElseIf objServerInfo.ServerName = "" Then
                        'Do Nothing
                    ElseIf objServerInfo.ServerName = objAuthenticationServerInfo.ServerName Then
                        blnIsDuplicate = True
                        ' The search stops at the first match, because a single duplicate is
                        ' enough for the result.
                        Exit For
                    End If

                Next
            End With

            Return blnIsDuplicate
        End Function

    End Class
End Namespace
