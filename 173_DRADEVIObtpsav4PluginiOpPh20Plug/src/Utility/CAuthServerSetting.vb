' Helpers for the authentication server settings screen. They report whether a server setting has
' edits or errors, build the list view columns and the LDAP authentication combo items from
' localized resources, and validate server entries. Validator runs the shared Define.Validater
' field checks first and only then the name duplicate scan in IsDuplicate, and AllValidator drives
' Validator over a whole list. Results travel through the shared state of Define.Validater and
' through each entry's EditFlag, as well as through return values.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace Utility

    Public Class CAuthServerSetting

        ''' <summary>
        ''' Column identifiers passed to CreateListColumns, numbered 0 to 3 in the order the columns
        ''' are added.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

        ''' <summary>
        ''' True when any of three sources reports a change: the server list, the function limit or
        ''' the default server flag; evaluation stops at the first True.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objServerSetting As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As Boolean
            Return objServerSetting.AuthenticationServerInfoList.IsEdited _
            OrElse objServerSetting.FunctionLimit.IsModified _
            OrElse objServerSetting.DefaultServerModifyFlag
        End Function

        ''' <summary>
        ''' Unlike IsEdited, the default server flag plays no part here.
        ''' </summary>
        Public Shared Function IsError(ByVal objServerSetting As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As Boolean
            Return objServerSetting.AuthenticationServerInfoList.IsError _
            OrElse objServerSetting.FunctionLimit.IsError
        End Function

        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_NAME, Library.CResource.GetResource("ListColumn_DomainName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAuthServerSetting.SUBITEM_SERVER_TYPE, Library.CResource.GetResource("ListColumn_ServerType", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' ListView.Clear removes all items as well as all columns, so rows must be loaded again
        ''' after this call; columns are re-added in the collection's enumeration order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As MainControl.CListView.CListColumn

            With lstView
                .Clear()

                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        Public Shared Function GetLdapAuthenticationItemList() As ArrayList
            Dim objItemList As New ArrayList

            With objItemList
                .Add(New v2.Library.Combo.CComboBoxListItem("Simple", Library.CResource.GetResource("AuthenticationMethod_Simple", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Sasl", Library.CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
            End With

            Return objItemList
        End Function
        ''' <summary>
        ''' Returns True only when both checks pass; strErrorResource is reset to empty on entry and
        ''' carries the resource key of the first failure.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthenticationServerInfo As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""

            If Define.Validater.Execute(objAuthenticationServerInfo) = False Then
                ' ErrorStatus and ErrorFormatPatternValue are read right after Execute because
                ' they live in shared Validater state.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            ' Reached only after field validation passes, so a duplicate is reported only for an
            ' entry that is otherwise valid.
            If IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then
                objAuthenticationServerInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                strErrorResource = "ValidateError_ServerNameDuplicated"
                ' Records the server name as the failing field in shared Validater state.
                Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                Return False
            End If

            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList)
            Dim strErrorResource As String = ""
            Dim i As Integer = 0

            With objAuthenticationServerInfoList
                For i = 0 To .Count - 1
                    ' Entries whose IsEntry is False are skipped and keep their EditFlag. A
                    ' failing entry ends with EditFlag OnError whichever check failed, and its
                    ' error key is discarded.
                    If .Item(i).IsEntry Then
                        If Validator(.Item(i), i, objAuthenticationServerInfoList, strErrorResource) = False Then
                            .Item(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                        End If
                    End If
                Next
            End With
        End Sub
        ''' <summary>
        ''' Scans every other entry for the same ServerName, skipping the slot at intListIndex and
        ''' any entry with an empty name, so a blank name never counts as a duplicate. Example: with
        ''' the names A, empty and B, a candidate named B at index 2 finds nothing, while the same
        ''' name at index 0 matches index 2 and returns True.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            Dim bolDuplicated As Boolean = False
            Dim i As Integer

            With objAuthenticationServerInfoList
                For i = 0 To .Count - 1
                    With .Item(i)
                        If i = intListIndex Then Continue For
                        If .ServerName = "" Then Continue For
                        If .ServerName = objAuthenticationServerInfo.ServerName Then
                            bolDuplicated = True
                            Exit For
                        End If
                    End With
                Next
            End With

            Return bolDuplicated
        End Function

    End Class
End Namespace
