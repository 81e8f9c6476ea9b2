' Supplies shared helpers for the authentication server settings screen: a four-column list
' layout, combo-box item lists, and input checks. The input checks run the shared Validater and
' turn its error state into a resource string. They rely on Validater keeping its error list and
' status between calls, which is why the server-down-limit check first purges its own category
' from that list. IsDuplicate compares server names across the list but skips the entry being
' edited.
Imports System
Imports System.Collections
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant

Namespace Utility
    Public Class CExServerDownSetting

        ''' <summary>
        ''' Sub-item positions within a list row, 0 to 3, in the same order as the columns built by
        ''' CreateListColumns.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

#Region "状態"
        ''' <summary>
        ''' Both state checks only forward to the setting object, so the rules for "edited" and
        ''' "error" live in CAuthSetting.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerEdited()
        End Function

        Public Shared Function IsError(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerError()
        End Function

#End Region

#Region "初期化"
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objColumns As New CListColumnCollection
            With objColumns
                .Add(New CListColumn(0, _
                    CResource.GetResource("ListColumn_Status"), _
                    65, _
                    HorizontalAlignment.Left, _
                    True))
                .Add(New CListColumn(1, _
                    CResource.GetResource("ListColumn_No"), _
                    40, _
                    HorizontalAlignment.Center, _
                    True))
                .Add(New CListColumn(2, _
                    CResource.GetResource("ListColumn_DomainName"), _
                    100, _
                    HorizontalAlignment.Left, _
                    True))
                ' The last column passes -2 rather than a fixed pixel width, so it sizes by its
                ' header text if CListColumn passes the value through unchanged.
                .Add(New CListColumn(3, _
                    CResource.GetResource("ListColumn_ServerType"), _
                    -2, _
                    HorizontalAlignment.Left, _
                    True))
            End With
            Return objColumns
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' Clear removes existing rows along with the columns, so callers must repopulate
                ' the items afterwards.
                .Clear()
                For Each objColumn As CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

#End Region

#Region "共通項目"

        ''' <summary>
        ''' Each entry pairs the stored value (first argument) with localized display text, and list
        ''' order is the order shown in the combo box.
        ''' </summary>
        Public Shared Function GetLdapAuthenticationItemList() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple")))
                .Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl")))
            End With

            Return objList
        End Function

#End Region

#Region "入力チェック時の共通処理"

        ''' <summary>
        ''' Returns True when the server-down-limit settings pass. On failure it sets
        ''' strErrorResource from Validater's current status and format value and returns False.
        ''' </summary>
        Public Shared Function Validator(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CServerDownLimitSettingInfo, ByVal blnServerDownLimitSetting As Boolean, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            ' Old server-down-limit errors are gathered first and removed in a second loop, so the
            ' shared list is not changed while it is being indexed. Errors of other categories
            ' stay in place.
            Dim tmpErrorLists As List(Of ErrorListItem) = New List(Of ErrorListItem)
            For index As Integer = 0 To Validater.ErrorLists.Count - 1
                If CType(Validater.ErrorLists(index), ErrorListItem).ErrorCatecory = Fixed.CATEGORY.SERVERDOWNLIMIT Then
                    tmpErrorLists.Add(CType(Validater.ErrorLists(index), ErrorListItem))
                End If
            Next
            For Index As Integer = 0 To tmpErrorLists.Count - 1
                Validater.ErrorLists.Remove(tmpErrorLists(Index))
            Next
            ' In this overload a True result from Execute signals that errors were found, the
            ' opposite sense from the overload below.
            If Validater.Execute(objServerSetting, blnServerDownLimitSetting) = True Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Validates one authentication server entry. A False result from Execute means failure,
        ''' and the error text is built from Validater's status; otherwise strErrorResource stays
        ''' empty and True is returned.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                ByVal intListIndex As Integer, _
                ByVal objAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList, _
                ByRef strErrorResource As String) As Boolean

            strErrorResource = ""
            If Validater.Execute(objAuthenticationServerInfo) = False Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            If strErrorResource = "" Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' IsError is only ever set to True and never cleared, so the caller must pass False in.
        ''' One flag can then be reused across several checks to collect failures.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthMode, ByRef IsError As Boolean)
            Dim strErrorResouce As String = ""
            Dim intListIndex As Integer = 0
            If Validater.Execute(objServerSetting.ServerSetting, objServerSetting.IsAuthenticationCash) = False Then
                IsError = True
            End If
        End Sub

#End Region

#Region "項目間関連チェック"

        ''' <summary>
        ''' Returns True if any other entry in the list has the same non-empty ServerName. Entries
        ''' with an empty name are skipped, and so is the entry at intListIndex, so an item is never
        ''' matched against itself. For example, with a list of A, empty, B, intListIndex 0 and
        ''' candidate name B, index 2 matches and the result is True. An index outside the list,
        ''' such as -1, checks every entry.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                ByVal intListIndex As Integer, _
                ByVal objAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

            Dim blnResult As Boolean = False

            With objAuthenticationServerInfoList
                For intIndex As Integer = 0 To .Count - 1
                    With .Item(intIndex)
                        If intIndex <> intListIndex Then
                            If .ServerName <> "" Then
                                If .ServerName = objAuthenticationServerInfo.ServerName Then
                                    blnResult = True
                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next
            End With

            Return blnResult
        End Function

#End Region

#Region "機能制限"

        ''' <summary>
        ''' Three choices keyed All, BlackOnly and Off. The keys are what get stored; the resource
        ''' texts only label them.
        ''' </summary>
        Public Shared Function GetFunctionLimit3Way() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem("All", CResource.GetResource("EnableColorBlack")))
                .Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("EnableBlackOnly")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission")))
            End With

            Return objList
        End Function

        ''' <summary>
        ''' Same pattern for manual address input, keyed On, FaxOnly and Off.
        ''' </summary>
        Public Shared Function GetFunctionLimitAddressManualInput() As ArrayList
            Dim objList As New ArrayList

            With objList
                .Add(New CComboBoxListItem("On", CResource.GetResource("Permission")))
                .Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("NonPermission")))
            End With

            Return objList
        End Function

#End Region

    End Class

End Namespace
