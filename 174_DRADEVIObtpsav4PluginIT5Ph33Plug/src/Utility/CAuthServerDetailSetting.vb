' Supports the authentication server detail screen. It defines the list view's column layout,
' builds combo lists for the LDAP method and function limits, and validates server entries or
' checks them for duplicate names. The SUBITEM_ constants are the column indexes handed to each
' CListColumn, so code that fills row sub-items must use the same values. ResetListColumns empties
' a ListView and re-adds a column collection such as the one CreateListColumns returns. The
' Validator overloads and AllValidator call the shared Validater and then read its error state, so
' each result must be read before another validation runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace Utility

    Public Class CAuthServerDetailSetting

        ''' <summary>
        ''' Column indexes 0 to 3 in display order, used as the first argument of each CListColumn
        ''' in CreateListColumns.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

        Public Shared Function IsEdited(objServerSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerEdited()
        End Function
        Public Shared Function IsError(objServerSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerError()
        End Function

        ''' <summary>
        ''' Status, number and domain name get fixed widths of 65, 40 and 100, and the number column
        ''' is centred. The server type column is given -2 instead of a pixel width.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            Dim objColumns As New MainControl.CListView.CListColumnCollection

            With objColumns
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Plugin.IT5Ph33Plugin.Library.CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, Plugin.IT5Ph33Plugin.Library.CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Plugin.IT5Ph33Plugin.Library.CResource.GetResource("ListColumn_DomainName"), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SERVER_TYPE, Plugin.IT5Ph33Plugin.Library.CResource.GetResource("ListColumn_ServerType"), -2, HorizontalAlignment.Left, True))
            End With

            Return objColumns

        End Function

        ''' <summary>
        ''' ListView.Clear removes both the rows and the columns, so any items must be reloaded
        ''' after the columns are added back from the collection.
        ''' </summary>
        Public Shared Sub ResetListColumns(objListColumnCollection As MainControl.CListView.CListColumnCollection, lstView As ListView)

            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub
        ''' <summary>
        ''' Get LDAP Authentication Item List
        ''' </summary>
        ''' <returns>Item List</returns>
        Public Shared Function GetLdapAuthenticationItemList() As ArrayList

            Dim items As New ArrayList()
            With items

                .Add(New CComboBoxListItem("Simple", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthenticationMethod_Simple")))
                .Add(New CComboBoxListItem("Sasl", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthenticationMethod_Sasl")))
            End With

            Return items
        End Function
        ''' <summary>
        ''' Validates the CAuthMode's ServerSetting together with its IsAuthenticationCash flag; on
        ''' failure the error resource is built from Validater's status, read immediately after
        ''' Execute.
        ''' </summary>
        Public Shared Function Validator(objServerSetting As CAuthMode, intListIndex As Integer, ByRef strErrorResource As String) As Boolean

            strErrorResource = ""

            If Not Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Validates a single server entry with the one-argument Execute overload.
        ''' </summary>
        Public Shared Function Validator(objAuthenticationServerInfo As CAuthenticationServerInfo, intListIndex As Integer, objAuthenticationServerInfoList As CAuthenticationServerInfoList, ByRef strErrorResource As String) As Boolean

            strErrorResource = ""

            If Not Validater.Execute(objAuthenticationServerInfo) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' Reaching this point after a successful Execute leaves strErrorResource empty, so
            ' True is returned.
            If strErrorResource = "" Then
                Return True
            End If

            Return False

        End Function
        ''' <summary>
        ''' IsError is only ever set to True, never reset, so the caller must initialise it to
        ''' False; because it is passed ByRef, results can accumulate across several calls.
        ''' </summary>
        Public Shared Sub AllValidator(objServerSetting As CAuthMode, ByRef IsError As Boolean)

            Dim strErrorResource As String = ""
            Dim intListIndex As Integer = 0
            ''Item List
            If Not Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) Then
                IsError = True
                Return
            End If
        End Sub
        ''' <summary>
        ''' Scans the list linearly, skipping the entry at intListIndex (the one being edited) and
        ''' any entry with a blank name, and stops at the first exact name match. Example: names
        ''' "A", "", "B", editing index 0 with name "B": index 0 is skipped as the edited entry,
        ''' index 1 is skipped as blank, index 2 matches, so the result is True. An index outside
        ''' the list skips nothing.
        ''' </summary>
        Public Shared Function IsDuplicate(objAuthenticationServerInfo As CAuthenticationServerInfo, intListIndex As Integer, objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            Dim blnRet As Boolean = False

            For intCnt As Integer = 0 To objAuthenticationServerInfoList.Count - 1

                With objAuthenticationServerInfoList.Item(intCnt)

                    If intCnt = intListIndex Then Continue For

                    If .ServerName = "" Then Continue For

                    If .ServerName = objAuthenticationServerInfo.ServerName Then
                        blnRet = True
                        Exit For
                    End If

                End With

            Next

            Return blnRet

        End Function

        ''' <summary>
        ''' Three-way limit: key "All" shows the colour-and-black text, "BlackOnly" the black-only
        ''' text, and "Off" the non-permission text.
        ''' </summary>
        Public Shared Function GetFunctionLimit3Way() As ArrayList

            Dim items As New ArrayList()
            With items
                .Add(New CComboBoxListItem("All", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("EnableColorBlack")))
                .Add(New CComboBoxListItem("BlackOnly", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("EnableBlackOnly")))
                .Add(New CComboBoxListItem("Off", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("NonPermission")))
            End With

            Return items

        End Function
        ''' <summary>
        ''' "FaxOnly" sits between full permission ("On") and "Off" for manual address entry.
        ''' </summary>
        Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList

            Dim items As New ArrayList()
            With items
                .Add(New CComboBoxListItem("On", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem("FaxOnly", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("FaxOnly")))
                .Add(New CComboBoxListItem("Off", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("NonPermission")))
            End With

            Return items

        End Function
        ''' <summary>
        ''' Two-way variant that reuses the "All" and "Off" keys from the three-way list but shows
        ''' plain Permission text for "All".
        ''' </summary>
        Public Shared Function GetFunctionLimitMonochrome2Way() As ArrayList

            Dim items As New ArrayList()
            With items
                .Add(New CComboBoxListItem("All", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem("Off", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("NonPermission")))
            End With

            Return items

        End Function

    End Class
End Namespace
