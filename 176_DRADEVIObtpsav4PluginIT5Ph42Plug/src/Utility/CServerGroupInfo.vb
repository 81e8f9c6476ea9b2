' Supplies list-view columns, combo-box choices and validation for a device's authentication
' server groups. The SUBITEM constants match the column indices that CreateListColumns assigns.
' GetServerSelect1ItemList and GetServerSelect2ItemList each pass a list to
' CreateServerSelectItemList, which adds every active authentication server that no other active
' group already uses. Validator first runs the shared Validater, then the duplicate-name check,
' then checks on the two server selections. It reports a failure through a resource key and the
' Validater's error item.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define

Namespace Utility
Public Class CServerGroupInfo
    ''' <summary>
    ''' Subitem positions within a row. They must stay equal to the column indices 0 to 3 given in
    ''' CreateListColumns.
    ''' </summary>
    Public Const SUBITEM_STATUS As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_SERVER_GROUP_NAME As Integer = 2
    Public Const SUBITEM_SERVER_GROUP_CONNECTION_METHOD As Integer = 3
#Region "ListView"
    ''' <summary>
    ''' Both checks defer to the group list's own state, so they cover every group in the setting,
    ''' not just one row.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objServerGroupSetting As DataObjectV613.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
        Return objServerGroupSetting.ServerGroupInfoList.IsEdited()
    End Function
    Public Shared Function IsError(ByVal objServerGroupSetting As DataObjectV613.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
        Return objServerGroupSetting.ServerGroupInfoList.IsError()
    End Function
    Public Shared Function CreateListColumns() As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection
        Dim objListColumnCollection As New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection()
        ' Widths in pixels are 65, 35, 120 and 150. The number column is right-aligned.
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(0, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(1, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(2, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_ServerGroupName", "", ""), 120, HorizontalAlignment.Left, True))
        objListColumnCollection.Add(New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn(3, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_ServerGroupConnectionMethod", "", ""), 150, HorizontalAlignment.Left, True))
        Return objListColumnCollection
    End Function
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' Clearing the view also removes any existing rows, so rows must be added again after
            ' this call.
            Call .Clear()
            For Each col As MainControl.CListView.CListColumn In objListColumnCollection
                Call col.AddColumn(.Columns)
            Next col
        End With
    End Sub
#End Region
    Public Shared Function GetServerSelect1ItemList(ByVal objDevice As DataObjectV613.CDevice, ByVal CurrentServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo) As ArrayList
        Dim strServerSelect1List As New ArrayList()
        ' CreateServerSelectItemList is an instance method but reads no instance state, so a new
        ' instance is made only to call it. The list passed in is filled and returned.
        Dim objServerGroupInfo As New CServerGroupInfo
        strServerSelect1List = objServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentServerGroupInfo, strServerSelect1List)
        Return strServerSelect1List
    End Function

    Public Shared Function GetServerSelect2ItemList(ByVal objDevice As DataObjectV613.CDevice, ByVal CurrentServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo) As ArrayList
        Dim strServerSelect2List As New ArrayList()
        Dim objServerGroupInfo As New CServerGroupInfo
        ' The entry with value 0 and text "0" is added before the servers, so it always comes
        ' first in the second selection list. It matches the "0" that CreateServerSelectItemList
        ' skips when it reads ServerSelect2.
        Call strServerSelect2List.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(0, "0"))
        strServerSelect2List = objServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentServerGroupInfo, strServerSelect2List)
        Return strServerSelect2List
    End Function

    ''' <summary>
    ''' Candidates are collected as strings in server order, and servers used by other groups are
    ''' then removed. Example: servers 1, 2 and 3 are active, another group uses 1 and "0", and the
    ''' current group uses 2. The result is 2 and 3, or 0, 2 and 3 for the second list.
    ''' </summary>
    Public Function CreateServerSelectItemList(ByVal objDevice As DataObjectV613.CDevice, ByVal CurrentServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo, ByVal aryServerSelect1List As ArrayList) As ArrayList
        Dim aryServerSelect As New Specialized.StringCollection
        For Each objAuthServerInfo As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList
            Select Case objAuthServerInfo.EditFlag
                ' Only servers flagged Registered, Modified or Appended are offered. Servers with
                ' any other edit flag never appear.
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    Call aryServerSelect.Add(objAuthServerInfo.Index())
            End Select
        Next objAuthServerInfo
        For Each objAuthServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
            ' The group being edited is skipped, so the servers it already selects stay available
            ' to it.
            If (Not objAuthServerGroupInfo.Index().Equals(CurrentServerGroupInfo.Index())) Then
                Select Case objAuthServerGroupInfo.EditFlag
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                        If aryServerSelect.Contains(objAuthServerGroupInfo.ServerSelect1) Then
                            Call aryServerSelect.Remove(objAuthServerGroupInfo.ServerSelect1)
                        End If
                        ' A ServerSelect2 of "0" is never treated as a used server.
                        If Not objAuthServerGroupInfo.ServerSelect2.Equals("0") AndAlso aryServerSelect.Contains(objAuthServerGroupInfo.ServerSelect2) Then
                            Call aryServerSelect.Remove(objAuthServerGroupInfo.ServerSelect2)
                        End If
                End Select
            End If
        Next objAuthServerGroupInfo
        With aryServerSelect1List
            For Each strText As String In aryServerSelect
                ' Each candidate's text becomes the item's value through CType, so every server
                ' index must convert to an Integer.
                Call .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(CType(strText, Integer), strText))
            Next strText
        End With
        Return aryServerSelect1List
    End Function
    ''' <summary>
    ''' Returns True only when every check passes. On failure, strErrorResource holds a resource key
    ''' and Validater's error item names the field at fault.
    ''' </summary>
    Public Shared Function Validator(ByVal objAuthServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo, _
                               ByVal intListIndex As Integer, _
                               ByVal ServerGroupInfoList As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfoList, _
                               ByRef strErrorResource As String) As Boolean
        strErrorResource = ""
        ' Validater is shared. ErrorStatus and ErrorFormatPatternValue are read right after
        ' Execute, before any other validation can change them.
        If Not (Validater.Execute(objAuthServerGroupInfo)) Then
            strErrorResource = CValidateError.ToResource( _
             Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        Else
            If IsDuplicateServerGroupName(objAuthServerGroupInfo, intListIndex, ServerGroupInfoList) Then
                ' A duplicate name or two identical servers also sets the entry's edit flag to
                ' OnErrorDuplicate. A missing first server leaves the flag unchanged.
                objAuthServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                strErrorResource = "ValidateError_ServerGroupNameDuplicated"
                Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_GROUP_INFO = Fixed.AUTH_SETTING_SERVER_GROUP_INFO.ServerGroupName
                Return False
            Else
                ' An empty or missing first server uses the Necessary error status with no format
                ' value.
                If (objAuthServerGroupInfo.ServerSelect1 Is Nothing) Or (String.Empty.Equals(objAuthServerGroupInfo.ServerSelect1)) Then
                    strErrorResource = CValidateError.ToResource( _
                     Fixed.ERR_STATUS.Necessary, "")
                    Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_GROUP_INFO = Fixed.AUTH_SETTING_SERVER_GROUP_INFO.ServerSelect1
                    Return False
                ElseIf objAuthServerGroupInfo.ServerSelect1.Equals(objAuthServerGroupInfo.ServerSelect2) Then
                    objAuthServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    strErrorResource = "ValidateError_BothServerSelectionDuplicated"
                    Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_GROUP_INFO = Fixed.AUTH_SETTING_SERVER_GROUP_INFO.ServerSelect2
                    Return False
                ElseIf strErrorResource = "" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when another position in the list holds the same non-empty name. The comparison
    ''' is plain string equality.
    ''' </summary>
    Public Shared Function IsDuplicateServerGroupName(ByVal objServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objServerGroupInfoList As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfoList) As Boolean
        Dim blnRtn As Boolean = False
        With objServerGroupInfoList
            For i As Integer = 0 To .Count - 1
                With .Item(i)
                    ' Skipping intListIndex stops the entry from matching itself. Empty names
                    ' never count. Example: for names "A", "" and "B", checking "B" at index 2
                    ' gives False, but checking it at index 1 finds index 2 and gives True.
                    If Not i = intListIndex AndAlso _
                       Not .ServerGroupName = "" AndAlso _
                       .ServerGroupName = objServerGroupInfo.ServerGroupName Then
                        blnRtn = True
                        Exit For
                    End If
                End With
            Next i
        End With
        Return blnRtn
    End Function
End Class
End Namespace
