' Helpers for an authentication-server settings screen: they report whether the settings were
' edited or hold errors, build the four list-view columns and the LDAP method combo items, and
' validate server entries. Validator runs the shared Define.Validater field checks on one entry
' and then, only if those pass, a server-name duplicate check through IsDuplicate. AllValidator
' runs Validator over each entry row of a list and marks failing rows OnError in place.
' ResetListColumns takes the collection that CreateListColumns returns, and the SUBITEM constants
' are the column indices used there.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo


Namespace Utility
    Public Class CAuthServerSetting

#Region "Constants"

        ''' <summary>
        ''' Column indices 0 to 3, in the same order the columns are added in CreateListColumns.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

#End Region

#Region "Function"

        ''' <summary>
        ''' Returns False only when the list reports no edits and DefaultServerModifyFlag is also
        ''' False. Either flag being set gives True.
        ''' </summary>
        Public Shared Function IsEdited( _
            ByVal objServerSetting As CServerSetting) As Boolean

            '判断array是否被修改
            If objServerSetting.AuthenticationServerInfoList.IsEdited = False AndAlso objServerSetting.DefaultServerModifyFlag = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Looks only at the list's error state, so a changed default server alone never counts as
        ''' an error here.
        ''' </summary>
        Public Shared Function IsError( _
            ByVal objServerSetting As CServerSetting) As Boolean

            '判断array是否错误
            Return objServerSetting.AuthenticationServerInfoList.IsError
        End Function

        ''' <summary>
        ''' Each header text comes from a resource key. Widths are 65, 40 and 100, and the last
        ''' column gets -2 instead of a fixed width.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListColumnCollection

            Dim objListColumnCollection As New CListColumnCollection

            With objListColumnCollection

                .Add(New CListColumn( _
                        SUBITEM_EDIT_MODE, _
                        CResource.GetResource("ListColumn_Status", "", ""), _
                        65, _
                        HorizontalAlignment.Left, _
                        True))
                .Add(New CListColumn( _
                        SUBITEM_NUMBER, _
                        CResource.GetResource("ListColumn_No", "", ""), _
                        40, _
                        HorizontalAlignment.Center, _
                        True))
                .Add(New CListColumn( _
                        SUBITEM_NAME, _
                        CResource.GetResource("ListColumn_DomainName", "", ""), _
                        100, _
                        HorizontalAlignment.Left, _
                        True))
                .Add(New CListColumn( _
                        SUBITEM_SERVER_TYPE, _
                        CResource.GetResource("ListColumn_ServerType", "", ""), _
                        -2, _
                        HorizontalAlignment.Left, _
                        True))
            End With

            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns( _
            ByVal objListColumnCollection As CListColumnCollection, _
            ByVal lstView As ListView)

            '清空列定义
            With lstView
                ' ListView.Clear removes all items as well as all columns, so any rows shown
                ' before are gone and must be added again after this call.
                .Clear()
                For Each objColumn As CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Simple is always offered. Sasl is added only outside FIPS mode, so in FIPS mode the list
        ''' has a single item.
        ''' </summary>
        Public Shared Function GetLdapAuthenticationItemList(ByVal IsFipsMode As Boolean) As ArrayList
            Dim objLdapAuthenticationItemList As New ArrayList

            With objLdapAuthenticationItemList
                .Add(New CComboBoxListItem("Simple", _
                        CResource.GetResource("AuthenticationMethod_Simple", "", "")))
                If IsFipsMode = False Then
                    .Add(New CComboBoxListItem("Sasl", _
                            CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
                End If
            End With

            Return objLdapAuthenticationItemList
        End Function

        Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                        ByVal intListIndex As Integer, _
                                        ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList, _
                                        ByRef strErrorResource As String) As Boolean

            ' Cleared first so a message left from an earlier call is never returned. AllValidator
            ' reuses one variable across rows.
            strErrorResource = ""

            '数值验证
            If Define.Validater.Execute( _
                    objAuthenticationServerInfo) = False Then

                ' Turns the validator's error status and format pattern into a resource key for
                ' the message.
                strErrorResource = CValidateError.ToResource( _
                        Define.Validater.ErrorStatus, _
                        Define.Validater.ErrorFormatPatternValue)

                Return False
            ElseIf IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then

                ' The duplicate error is tied to the ServerName item so it is reported against the
                ' name field. When called from AllValidator, this OnErrorDuplicate flag is then replaced by
                ' OnError.
                objAuthenticationServerInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                strErrorResource = _
                            "ValidateError_ServerNameDuplicated"
                ' Overwrites the shared validator's error item so the ServerName field is the one
                ' reported, not whatever the field checks left there.
                Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                            Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName

                Return False
            ElseIf strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList)
            Dim intRow As Integer
            Dim strErrorResource As String = ""
            ' Only rows with IsEntry set are validated. Any row that fails is marked OnError, and
            ' rows that pass keep their current flag.
            For intRow = 0 To objAuthenticationServerInfoList.Count - 1 Step 1
                ' AndAlso skips Validator for rows without IsEntry. Those rows are still compared
                ' as other rows inside IsDuplicate. Example: rows 0 and 2 are both named "A" and
                ' both are entries, so each fails and both end up OnError.
                If objAuthenticationServerInfoList(intRow).IsEntry AndAlso _
                    Validator(objAuthenticationServerInfoList(intRow), _
                                intRow, _
                                objAuthenticationServerInfoList, _
                                strErrorResource) = False Then

                    objAuthenticationServerInfoList(intRow).EditFlag() = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            Next
        End Sub

        ''' <summary>
        ''' Linear scan that skips the row at intListIndex and any row with an empty name. Example:
        ''' with names "srv", "" and "srv" and index 0, row 2 matches and the result is True. An
        ''' entry with an empty name never matches, because only rows with a non-empty name are
        ''' compared. Passing -1 as the index compares against every row.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                        ByVal intListIndex As Integer, _
                                        ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            Dim blnOut As Boolean = False

            Dim objServerInfo As CAuthenticationServerInfo
            Dim intRow As Integer
            With objAuthenticationServerInfoList
                For intRow = 0 To .Count - 1 Step 1
                    objServerInfo = .Item(intRow)
                    If intRow <> intListIndex AndAlso objServerInfo.ServerName <> "" AndAlso _
                        objServerInfo.ServerName = objAuthenticationServerInfo.ServerName Then
                        'judege name is duplicate
                        blnOut = True
                        ' Stops at the first match because one duplicate is enough to fail.
                        Exit For
                    End If
                Next
            End With

            Return blnOut
        End Function

#End Region

    End Class
End Namespace
