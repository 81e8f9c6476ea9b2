' Supplies the list-view columns, combo-box item lists and validation used when editing the simple
' server group entries of the device's user authentication settings. The server selection lists
' are built from the simple server group server entries, minus any index another group already
' uses. The external server list is built from the server group entries in DeviceDataB02.
' Validator runs the generic Validater check first and then group-specific rules, reporting the
' first failure through a resource key and, for some rules, by marking the entry OnError. The
' SUBITEM constants tie each column to its subitem position.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant

Namespace Utility

    Public Class CAuthSimpleServerGroupInfo

#Region "Fields"
        ''' <summary>
        ''' Column identifiers that CreateListColumns passes to each CListColumn, added in this
        ''' order from 0 to 3.
        ''' </summary>
        Public Const SUBITEM_STATUS As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_SERVER_GROUP_NAME As Integer = 2
        Public Const SUBITEM_SERVER_GROUP_CONNECTION_METHOD As Integer = 3
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Holds no state; the shared list builders create an instance only to reach the instance
        ''' methods CreateServerSelectItemList and CreateExternalServerItemList.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Judge if the list is changed.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objServerGroupSetting As v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
            Return objServerGroupSetting.SimpleServerGroupInfoList.IsEdited()
        End Function

        ''' <summary>
        ''' Judge if the list has any error.
        ''' </summary>
        Public Shared Function IsError(ByVal objServerGroupSetting As v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
            Return objServerGroupSetting.SimpleServerGroupInfoList.IsError()
        End Function

        ''' <summary>
        ''' Create the list columns
        ''' </summary>
        ''' <returns>
        ''' <see cref="CListView.CListColumnCollection"/>
        ''' </returns>
        ''' <remarks>[Status][Number][Server Group Name][Server Group Connection Method]</remarks>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection()

            With objListColumnCollection

                ' Header text comes from a resource lookup by key; widths are 65, 35, 120 and 150,
                ' and only the number column is right-aligned.
                .Add(New CListView.CListColumn(SUBITEM_STATUS, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
                .Add(New CListView.CListColumn(SUBITEM_SERVER_GROUP_NAME, CResource.GetResource("ListColumn_ServerGroupName", "", ""), 120, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SERVER_GROUP_CONNECTION_METHOD, CResource.GetResource("ListColumn_ServerGroupConnectionMethod", "", ""), 150, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Reset the list columns.
        ''' </summary>
        ''' <param name="objListColumnCollection">
        ''' <see cref="CListView.CListColumnCollection"/>
        ''' </param>
        ''' <param name="lstView"><see cref="ListView"/></param>
        Public Shared Sub ResetListColumns( _
        ByVal objListColumnCollection As CListView.CListColumnCollection, _
        ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes the items as well as the columns, so rows must be
                ' reloaded afterwards; columns are then added in the collection's order.
                .Clear()

                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub


        ''' <summary>
        ''' Get Server Group Item List of ServerSelect1 ComboList
        ''' </summary>
        Public Shared Function GetServerSelect1ItemList( _
        ByVal objDevice As v4.DataObjectV71.CDevice, _
        ByVal CurrentSimpleServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo _
        ) As ArrayList
            ' The select-1 list gets no blank entry, so a first server must be chosen;
            ' GetServerSelect2ItemList puts value 0 first instead.
            Dim aryServerSelect1List As New ArrayList

            Dim objSimpleServerGroupInfo As New CAuthSimpleServerGroupInfo
            aryServerSelect1List = objSimpleServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentSimpleServerGroupInfo, aryServerSelect1List)

            Return aryServerSelect1List
        End Function

        Public Shared Function GetServerSelect2ItemList( _
        ByVal objDevice As v4.DataObjectV71.CDevice, _
        ByVal CurrentSimpleServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo _
        ) As ArrayList
            Dim aryServerSelect2List As New ArrayList

            Dim objSimpleServerGroupInfo As New CAuthSimpleServerGroupInfo

            'Create blank line
            aryServerSelect2List.Add(New v2.Library.Combo.CComboBoxListItem(0, "0"))

            aryServerSelect2List = objSimpleServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentSimpleServerGroupInfo, aryServerSelect2List)

            Return aryServerSelect2List
        End Function

        ''' <summary>
        ''' Builds the indexes still free for the current group: all live server entries, minus any
        ''' index that another live group uses as its first or second server. For example, suppose
        ''' server entries 1, 2 and 3 are Registered and one other Registered group has
        ''' ServerSelect1 "2" and ServerSelect2 "0". The pool then ends as 1 and 3, so the select-2
        ''' list becomes 0, 1, 3. Items are appended to the list passed in, and that same list is
        ''' returned.
        ''' </summary>
        Public Function CreateServerSelectItemList( _
        ByVal objDevice As v4.DataObjectV71.CDevice, _
        ByVal CurrentSimpleServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo, _
        ByVal aryServerSelect1List As ArrayList _
        ) As ArrayList

            'Create pool StringCollection
            Dim objSimpleServerGroupInfoIndexScList As New Collections.Specialized.StringCollection

            'Get pool Index of CSimpleServerGroupServerInfo
            For Each objSimpleServerGroupServerInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList
                ' Only Registered, Modified and OnErrorDuplicate entries enter the pool; entries
                ' with any other flag are offered in neither server list.
                Select Case objSimpleServerGroupServerInfo.EditFlag
                    Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                    v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                    v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        objSimpleServerGroupInfoIndexScList.Add(objSimpleServerGroupServerInfo.Index)
                End Select
            Next

            'Remove index that already used on other CSimpleServerGroupInfo
            For Each SimpleServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList

                'Don't remove index of the current SimpleServerGroupInfo
                If SimpleServerGroupInfo.Index.Equals(CurrentSimpleServerGroupInfo.Index) Then
                Else : Select Case SimpleServerGroupInfo.EditFlag
                        ' The current group is matched by Index and keeps its own choices in the
                        ' pool, so its combo boxes can still show them.
                        Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                            'ServerSelect1
                            If objSimpleServerGroupInfoIndexScList.Contains(SimpleServerGroupInfo.ServerSelect1) Then
                                ' StringCollection.Remove drops only the first matching string.
                                objSimpleServerGroupInfoIndexScList.Remove(SimpleServerGroupInfo.ServerSelect1)
                            End If

                            'ServerSelect2
                            If Not SimpleServerGroupInfo.ServerSelect2.Equals("0") Then
                                ' Reached only when ServerSelect2 is not "0", the value meaning no
                                ' second server.
                                If objSimpleServerGroupInfoIndexScList.Contains(SimpleServerGroupInfo.ServerSelect2) Then
                                    objSimpleServerGroupInfoIndexScList.Remove(SimpleServerGroupInfo.ServerSelect2)
                                End If
                            End If
                    End Select
                End If
            Next

            'Create Item List
            With aryServerSelect1List
                For Each strSimpleServerGroupInfoIndexSc As String In objSimpleServerGroupInfoIndexScList
                    ' CInt turns each index string into the item value, so an index that is not
                    ' numeric text raises an exception here; the string itself becomes the display
                    ' text.
                    .Add(New v2.Library.Combo.CComboBoxListItem(CInt(strSimpleServerGroupInfoIndexSc), strSimpleServerGroupInfoIndexSc))
                Next
            End With

            Return aryServerSelect1List
        End Function

        ''' <summary>
        ''' Get Server Group Item List
        ''' </summary>
        Public Shared Function GetExternalServerItemList( _
        ByVal objDevice As v4.DataObjectV71.CDevice _
        ) As ArrayList
            Dim aryServerSelect1List As New ArrayList

            Dim objSimpleServerGroupInfo As New CAuthSimpleServerGroupInfo

            'Create blank line
            aryServerSelect1List.Add(New v2.Library.Combo.CComboBoxListItem(0, "0"))

            ' This list reads server group entries from DeviceDataB02 and withholds no index
            ' chosen elsewhere.
            aryServerSelect1List = objSimpleServerGroupInfo.CreateExternalServerItemList(objDevice, aryServerSelect1List)

            Return aryServerSelect1List
        End Function

        ''' <summary>
        ''' Appends one item for each Registered, Modified or OnErrorDuplicate server group entry,
        ''' with value CInt(Index) and text equal to the Index string, and returns the same list
        ''' object.
        ''' </summary>
        Public Function CreateExternalServerItemList( _
            ByVal objDevice As v4.DataObjectV71.CDevice, _
            ByVal aryServerSelect1List As ArrayList _
        ) As ArrayList

            'Create pool StringCollection
            Dim objServerGroupInfoIndexScList As New Collections.Specialized.StringCollection

            'Get pool Index of CServerGroupInfo
            For Each objServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo In objDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
                Select Case objServerGroupInfo.EditFlag
                    Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        objServerGroupInfoIndexScList.Add(objServerGroupInfo.Index)
                End Select
            Next

            'Create Item List
            With aryServerSelect1List
                For Each strServerGroupInfoIndexSc As String In objServerGroupInfoIndexScList
                    .Add(New v2.Library.Combo.CComboBoxListItem(CInt(strServerGroupInfoIndexSc), strServerGroupInfoIndexSc))
                Next
            End With

            Return aryServerSelect1List
        End Function

        ''' <summary>
        ''' Get SynchronizedServer Item List
        '''0-20
        ''' </summary>
        Public Shared Function GetSynchronizedServerItemList() As ArrayList

            Dim aryItemList As ArrayList = New ArrayList

            With aryItemList
                ' Inclusive bounds give 21 items, values 0 through 20.
                For index As Integer = 0 To 20
                    .Add(New v2.Library.Combo.CComboBoxListItem(index, index.ToString))
                Next
            End With

            Return aryItemList

        End Function

        Public Shared Function GetUserNameSelectItemList() As ArrayList
            ' Item values are the fixed keys "Common" and "Select"; only the display text is
            ' localized, so the chosen value stays the same across languages.
            Return New ArrayList From {
                New v2.Library.Combo.CComboBoxListItem("Common", CResource.GetResource("UserNameSelect_Common", "", "")),
                New v2.Library.Combo.CComboBoxListItem("Select", CResource.GetResource("UserNameSelect_Select", "", ""))
            }
        End Function

        ''' <summary>
        ''' Checks run in a fixed order, and the first failure returns False. The order is: the
        ''' generic Validater rules, a duplicate group name, a blank ServerSelect1, then identical
        ''' first and second selections. strErrorResource is reset first and receives a resource key
        ''' on failure. The duplicate-name and identical-selection failures also set the passed
        ''' entry's EditFlag to OnError.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSimpleServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo, ByVal intListIndex As Integer, ByVal SimpleServerGroupInfoList As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfoList, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Not Validater.Execute(objAuthSimpleServerGroupInfo) Then
                ' After Execute fails, the error status and format value are read from Validater
                ' and turned into a resource key.
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False

            ElseIf IsDuplicateServerGroupName(objAuthSimpleServerGroupInfo, intListIndex, SimpleServerGroupInfoList) Then
                objAuthSimpleServerGroupInfo.EditFlag = v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "ValidateError_ServerGroupNameDuplicated"

                ' Identifies ServerGroupName as the failing field on Validater alongside the
                ' resource key.
                Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO.ServerGroupName
                Return False

            ElseIf (objAuthSimpleServerGroupInfo.ServerSelect1 Is Nothing) Or (String.Empty.Equals(objAuthSimpleServerGroupInfo.ServerSelect1)) Then
                ' Nothing and empty text both count as blank; this failure leaves EditFlag
                ' unchanged.
                strErrorResource = CValidateError.ToResource(Fixed.ERR_STATUS.ERR_BLANK, "")

                Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO.ServerSelect1
                Return False

            ElseIf objAuthSimpleServerGroupInfo.ServerSelect1.Equals(objAuthSimpleServerGroupInfo.ServerSelect2) Then
                ' Identical selections, for example both "2", are reported against ServerSelect2.
                objAuthSimpleServerGroupInfo.EditFlag = v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "ValidateError_BothServerSelectionDuplicated"

                Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO.ServerSelect2
                Return False

            End If

            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Compares the name with every entry except the one at intListIndex, so an item is never
        ''' matched against itself; if intListIndex is outside the list, all entries are compared.
        ''' Entries with an empty name are skipped, so an empty name is never a duplicate. Returns
        ''' True at the first match.
        ''' </summary>
        Public Shared Function IsDuplicateServerGroupName(ByVal objSimpleServerGroupInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo, _
        ByVal intListIndex As Integer, ByVal objSimpleServerGroupInfoList As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfoList) As Boolean

            Dim bolReturn As Boolean = False

            For intIndex As Integer = 0 To objSimpleServerGroupInfoList.Count - 1 Step 1

                With objSimpleServerGroupInfoList(intIndex)

                    'It is always FALSE if the same SimpleServerGroupInfo is compared, 
                    'this may check the infolist to avoid the other error.
                    If intIndex = intListIndex Then
                        'Do not check the same ItemList
                        Continue For
                    End If

                    'When the same name is shown in the suspending
                    'SimpleServerGroupInfo information, Duplication is
                    'judged.

                    If .ServerGroupName = "" Then
                        'Do not check the Name that's "".
                    Else : If .ServerGroupName = objSimpleServerGroupInfo.ServerGroupName Then
                            bolReturn = True
                            Exit For
                        End If
                    End If

                End With

            Next

            Return bolReturn
        End Function

#End Region

    End Class

End Namespace
