' Supports a settings screen for authentication servers. It defines the list view's column
' positions and builds the columns from them, rebuilds a ListView from such a column set, and
' supplies combo item lists for the LDAP authentication method and for function limits. Validation
' goes through the shared Validater, and a failure status is turned into an error resource string
' by CValidateError. A duplicate check scans a server list for another entry with the same
' non-empty name. Edited and error state checks forward to the auth setting object.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Namespace Utility
    Public Class CAuthServerDetailSetting
        ''' <summary>
        ''' Column positions 0 to 3, passed as the first argument of each CListColumn in
        ''' CreateListColumns, so the status column comes first and the server type column last.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3
        Public Shared Function IsEdited(ByVal objServerSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerEdited()
        End Function
        Public Shared Function IsError(ByVal objServerSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerError()
        End Function
        ''' <summary>
        ''' The last column's width of -2 is passed on unchanged. On a WinForms column header, that
        ''' value sizes the column to fill the remaining space.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center),
                New MainControl.CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName"), 100, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType"), -2, HorizontalAlignment.Left)
                }
        End Function
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection,
                                           ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes both items and columns, so calling this again replaces
                ' the columns instead of adding a second set.
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
        Public Shared Function GetLdapAuthenticationItemList() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple")),
                                  New Combo.CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl"))})
        End Function
        ''' <summary>
        ''' Clears the error text first, so it is empty on success. On failure, Validater's error
        ''' status and format pattern value are turned into a resource string and False is returned.
        ''' </summary>
        Public Shared Function Validator(ByVal objServerSetting As CAuthMode,
                                         ByVal intListIndex As Integer,
                                         ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Not Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Uses the same pattern as the overload above, but Validater checks one server entry by
        ''' itself.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo,
                                         ByVal intListIndex As Integer,
                                         ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList,
                                         ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Not Validater.Execute(objAuthenticationServerInfo) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            ElseIf strErrorResource <> "" Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' The flag is only ever set to True here and never cleared. A caller can start it at False
        ''' and pass it through several calls to learn whether any of them failed.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objServerSetting As CAuthMode,
                                       ByRef IsError As Boolean)
            If Not Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) Then
                IsError = True
            End If
        End Sub
        ''' <summary>
        ''' Skips the entry at intListIndex, which is the item being edited, and any entry whose
        ''' name is empty, then stops at the first name that matches. Example: names {"a", "", "b"},
        ''' index 0 and candidate "a" give False, because index 0 is skipped, index 1 is empty and
        ''' "b" differs. With an index of -1, every entry is compared.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo,
                                           ByVal intListIndex As Integer,
                                           ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim Duplicated As Boolean = False
            With objAuthenticationServerInfoList
                For Index As Integer = 0 To .Count - 1
                    With .Item(Index)
                        If (Index <> intListIndex) Then
                            If (.ServerName <> "") Then
                                If (.ServerName = objAuthenticationServerInfo.ServerName) Then
                                    Duplicated = True
                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            Return Duplicated
        End Function
        Public Shared Function GetFunctionLimit3Way() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem("All", CResource.GetResource("EnableColorBlack")),
                                  New Combo.CComboBoxListItem("BlackOnly", CResource.GetResource("EnableBlackOnly")),
                                  New Combo.CComboBoxListItem("Off", CResource.GetResource("NonPermission"))})
        End Function
        Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem("On", CResource.GetResource("Permission")),
                                  New Combo.CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly")),
                                  New Combo.CComboBoxListItem("Off", CResource.GetResource("NonPermission"))})
        End Function
        ''' <summary>
        ''' Uses the same "All" and "Off" values as the three-way list, but labels "All" with the
        ''' permission text instead of the color text.
        ''' </summary>
        Public Shared Function GetFunctionLimitMonochrome2Way() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem("All", CResource.GetResource("Permission")),
                                  New Combo.CComboBoxListItem("Off", CResource.GetResource("NonPermission"))})
        End Function
    End Class
End Namespace
