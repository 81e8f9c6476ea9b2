' Supports the authentication server registration list and its detail settings. It defines the
' list view's column layout, builds choice lists for LDAP binding and function limits, and checks
' server entries. The SUBITEM constants serve as column indexes, and CreateListColumns adds the
' columns in that same order; ResetListColumns replays such a collection into a ListView. The
' Validator overloads and AllValidator run the shared Validater and read its error state only
' after a failed call. IsDuplicate compares a server name with the other entries of a list.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl

Namespace Utility
    Public Class CAuthServerDetailSetting

        ''' <summary>
        ''' Each value is passed as the index of its CListColumn, and CreateListColumns adds the
        ''' columns in ascending order of these values.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

        '更新があるか
        Public Shared Function IsEdited(ByVal objServerSetting As UserAuth.CAuthSetting) As Boolean
            ' Only the server part of the setting's edit state is asked for, through
            ' IsServerEdited.
            Return objServerSetting.IsServerEdited()
        End Function

        'エラーがあるか
        Public Shared Function IsError(ByVal objServerSetting As UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerError()
        End Function

        '認証サーバー登録一覧のカラム作成
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName", "", ""), 100, HorizontalAlignment.Left, True))
                ' The first three columns get fixed widths of 65, 40 and 100, but this last column
                ' is given -2 instead of a fixed width.
                .Add(New CListView.CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType", "", ""), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        '認証サーバー登録一覧のカラム再設定
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes the items as well as the columns, so the list's rows have
                ' to be filled again after this call.
                .Clear()
                For Each objColumn As CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        'LDAP認証方法のコンボボックスを作成する
        Public Shared Function GetLdapAuthenticationItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                'Simple
                .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
                'Sasl
                .Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
            End With

            Return ComboList
        End Function

        ''' <summary>
        ''' Checks the CAuthMode's ServerSetting together with its IsAuthenticationCash flag. On
        ''' failure the error resource key goes into strErrorResource and False is returned; on
        ''' success the argument is left empty.
        ''' </summary>
        Public Shared Function Validator(ByVal objServerSetting As Parameter.CAuthMode, ByVal intListIndex As Integer, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""

            If Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function

        '入力チェック
        Public Shared Function Validator(ByVal objAuthenticationServerInfo As Parameter.CAuthenticationServerInfo, _
           ByVal intListIndex As Integer, _
           ByVal objAuthenticationServerInfoList As Parameter.CAuthenticationServerInfoList, _
           ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Validater.Execute(objAuthenticationServerInfo) = False Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' strErrorResource is still empty here, so a passing Validater check always leads to
            ' True.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Runs the same check as the CAuthMode Validator but reports only through IsError. The
        ''' flag is set to True on failure and never cleared, so the caller must start it as False,
        ''' and one flag can gather several results.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objServerSetting As Parameter.CAuthMode, ByRef IsError As Boolean)
            Dim strErrorResource As String = ""
            Dim intListIndex As Integer = 0
            If Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
                IsError = True
            End If
        End Sub

        '名前重複チェック
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As Parameter.CAuthenticationServerInfo, _
           ByVal intListIndex As Integer, _
           ByVal objAuthenticationServerInfoList As Parameter.CAuthenticationServerInfoList) As Boolean

            ' Example: names "A", "B", "A", intListIndex 0 and a candidate named "A". Index 0 is
            ' skipped, index 1 differs, index 2 matches, so True is returned and the loop stops.
            Dim Result As Boolean = False
            With objAuthenticationServerInfoList
                Dim IntIndex As Integer
                For IntIndex = 0 To .Count - 1
                    With .Item(IntIndex)
                        ' Skipping the entry at intListIndex keeps an entry from clashing with
                        ' itself; an index outside 0 to Count - 1 skips nothing, so every entry is
                        ' compared.
                        If intListIndex <> IntIndex Then
                            ' Empty names never match, so a candidate with an empty name is never
                            ' reported as a duplicate, and an empty list gives False.
                            If .ServerName <> "" Then
                                If .ServerName = objAuthenticationServerInfo.ServerName Then
                                    Result = True

                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next
            End With

            Return Result
        End Function


        '(FUSIONPRO 5144)
        Public Shared Function GetFunctionLimit3Way() As ArrayList
            ' The keys are "All", "BlackOnly" and "Off"; the two-way list below reuses "All" and
            ' "Off" with the same meaning.
            Dim ComboList As New ArrayList

            With ComboList
                'カラー・白黒を許可する
                .Add(New CComboBoxListItem("All", CResource.GetResource("EnableColorBlack", "", "")))
                '白黒のみ許可する
                .Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("EnableBlackOnly", "", "")))
                '使用しない
                .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission", "", "")))
            End With

            Return ComboList
        End Function
        '(FUSIONPRO 5610)
        Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList
            ' Here the allowing key is "On" rather than "All", and "FaxOnly" sits between it and
            ' "Off".
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem("On", CResource.GetResource("Permission", "", "")))
                'FAXのみ許可する
                .Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly", "", "")))
                '使用しない
                .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission", "", "")))
            End With

            Return ComboList
        End Function
        '(FUSIONPRO 5144)
        Public Shared Function GetFunctionLimitMonochrome2Way() As ArrayList
            ' Matches the three-way list without the black-only choice, so the keys are "All" and
            ' "Off" only.
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem("All", CResource.GetResource("Permission", "", "")))
                '使用しない
                .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission", "", "")))
            End With

            Return ComboList
        End Function

    End Class
End Namespace
