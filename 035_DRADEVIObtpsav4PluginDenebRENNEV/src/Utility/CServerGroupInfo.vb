' Supports the server group list: it defines the list columns and their subitem positions, fills
' the two server selection combo boxes, and validates one server group entry against its list. The
' combo helpers start from the device's authentication servers in a live edit state and drop any
' server already chosen by another live group, so a server picked elsewhere is not offered again.
' Validator checks an entry in a fixed order and reports the first failure as a resource key
' through its ByRef argument, using IsDuplicateServerGroupName for the name check.
Option Strict On
Option Explicit On
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DOServerGroupInfo = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo

Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility
Public Class CServerGroupInfo
#Region "Constant"

    ''' <summary>
    ''' Subitem positions match the column indexes 0 to 3 created in CreateListColumns; keep both in
    ''' step when adding or moving columns.
    ''' </summary>
    Public Const SUBITEM_STATUS As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_SERVER_GROUP_NAME As Integer = 2
    Public Const SUBITEM_SERVER_GROUP_CONNECTION_METHOD As Integer = 3

#End Region 'Constant


#Region "Methods"
    ''' <summary>
    ''' Edit and error state are read from the whole ServerGroupInfoList, not from a single entry.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objServerGroupSetting As CServerGroupSetting) As Boolean
        Return objServerGroupSetting.ServerGroupInfoList.IsEdited
    End Function

    Public Shared Function IsError(ByVal objServerGroupSetting As CServerGroupSetting) As Boolean
        Return objServerGroupSetting.ServerGroupInfoList.IsError
    End Function

    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
        Dim listColumnCollection As New CListView.CListColumnCollection
        listColumnCollection.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
        listColumnCollection.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No"), 35, HorizontalAlignment.Right, True))
        listColumnCollection.Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_ServerGroupName"), 120, HorizontalAlignment.Left, True))
        listColumnCollection.Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_ServerGroupConnectionMethod"), 150, HorizontalAlignment.Left, True))

        Return listColumnCollection
    End Function

    ''' <summary>
    ''' Clear removes items as well as columns, so the caller must repopulate rows after resetting
    ''' the columns.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            .Clear()
            For Each objColumn As CListView.CListColumn In objListColumnCollection
                objColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

#End Region 'Method

#Region "Server Select"
    ''' <summary>
    ''' Get comboBox values for ServerSelect1
    ''' </summary>
    Public Shared Function GetServerSelect1ItemList(ByVal objDevice As CDevice, ByVal CurrentServerGroupInfo As DOServerGroupInfo) As ArrayList
        Dim ServerSelect1ItemList As New ArrayList
        ' CreateServerSelectItemList uses no instance state; this instance exists only to call it.
        Dim objAuthServerGroupInfo As New CServerGroupInfo
        ServerSelect1ItemList = objAuthServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentServerGroupInfo, ServerSelect1ItemList)
        Return ServerSelect1ItemList
    End Function

    ''' <summary>
    ''' Get comboBox values for ServerSelect2, starting with the "0" item
    ''' </summary>
    Public Shared Function GetServerSelect2ItemList(ByVal objDevice As CDevice, ByVal CurrentServerGroupInfo As DOServerGroupInfo) As ArrayList
        Dim ServerSelect2ItemList As New ArrayList
        Dim objAuthServerGroupInfo As New CServerGroupInfo
        ' The "0" item is added before the server items so it stays first; "0" is also the
        ' ServerSelect2 value that the exclusion loop ignores.
        ServerSelect2ItemList.Add(New CComboBoxListItem(CStr(0), CStr(0)))
        ServerSelect2ItemList = objAuthServerGroupInfo.CreateServerSelectItemList(objDevice, CurrentServerGroupInfo, ServerSelect2ItemList)
        Return ServerSelect2ItemList
    End Function


    ''' <summary>
    ''' Get comboBox values for ServerSelect1 or ServerSelect2
    ''' </summary>
    ''' <returns>ArrayList of ComboBox datasource</returns>
    Public Function CreateServerSelectItemList(ByVal objDevice As CDevice, ByVal CurrentServerGroupInfo As DOServerGroupInfo, ByVal aryServerSelect1List As ArrayList) As ArrayList
        ' Holds server index strings; entries that survive both loops become combo items in the
        ' order of AuthenticationServerInfoList.
        Dim strServerSelectIndexList As New StringCollection

        ' Add all servers
        For Each objASInfo As CAuthenticationServerInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList
            Dim objEditFlag As CEnumDefine.EEditFlag = objASInfo.EditFlag
            ' Only Registered, Modified or Appended servers are offered; servers with any other
            ' edit flag, such as OnError, are left out.
            If objEditFlag = CEnumDefine.EEditFlag.Registered OrElse objEditFlag = CEnumDefine.EEditFlag.Modified OrElse objEditFlag = CEnumDefine.EEditFlag.Appended Then
                strServerSelectIndexList.Add(objASInfo.Index)
            End If
        Next

        ' Remove servers already selected on other server groups
        For Each objAIG As DOServerGroupInfo In objDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList
            ' exclude current server group
            If Not objAIG.Index.Equals(CurrentServerGroupInfo.Index) Then

                Dim objEditFlag As CEnumDefine.EEditFlag = objAIG.EditFlag
                If objEditFlag = CEnumDefine.EEditFlag.Registered OrElse objEditFlag = CEnumDefine.EEditFlag.Modified OrElse objEditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' is used on other server group
                    If strServerSelectIndexList.Contains(objAIG.ServerSelect1) Then
                        strServerSelectIndexList.Remove(objAIG.ServerSelect1)
                    End If
                    ' A ServerSelect2 of "0" is not a server index, so nothing is removed for it;
                    ' another group with selections "1" and "0" removes only "1".
                    If Not objAIG.ServerSelect2.Equals("0") Then
                        If strServerSelectIndexList.Contains(objAIG.ServerSelect2) Then
                            strServerSelectIndexList.Remove(objAIG.ServerSelect2)
                        End If
                    End If
                End If
            End If
        Next

        ' add item to combobox list

        With aryServerSelect1List
            For Each objAuthServerIndex As String In strServerSelectIndexList
                ' Display text is the index passed through CInt, so "01" shows as "1" while the
                ' item value keeps "01"; a non-numeric index would make CInt throw. The list
                ' passed in is filled in place and returned.
                .Add(New CComboBoxListItem(CStr(CInt(objAuthServerIndex)), objAuthServerIndex))
            Next
        End With
        Return aryServerSelect1List
    End Function

#End Region

#Region "Validation"

#Region "ValidateDeviceSettings"
    ''' <summary>
    ''' Server group setting validator
    ''' </summary>
    Public Shared Function Validator(ByVal objAuthServerGroupInfo As DOServerGroupInfo, ByVal intListIndex As Integer, ByVal ServerGroupInfoList As CServerGroupInfoList, ByRef strErrorResource As String) As Boolean

        ' Cleared first so a True result leaves an empty resource key.
        strErrorResource = ""
        ' Item value is not valid
        If Not Validater.execute(objAuthServerGroupInfo) Then
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False

            ' Check duplicate server group name
        ElseIf IsDuplicateServerGroupName(objAuthServerGroupInfo, intListIndex, ServerGroupInfoList) Then
            objAuthServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.OnError
            strErrorResource = "ValidateError_ServerGroupNameDuplicated"
            Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_SERVER_GROUP_INFO.ServerGroupName
            Return False

        ElseIf objAuthServerGroupInfo.ServerSelect1 Is Nothing Or String.Empty.Equals(objAuthServerGroupInfo.ServerSelect1) Then
            strErrorResource = CValidateError.ToResource(Constant.Fixed.ERR_STATUS.ERR_EMPTY_VALUE_LIST)
            Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_SERVER_GROUP_INFO.ServerSelect1
            Return False
        ElseIf objAuthServerGroupInfo.ServerSelect1.Equals(objAuthServerGroupInfo.ServerSelect2) Then
            objAuthServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.OnError
            strErrorResource = "ValidateError_BothServerSelectionDuplicated"
            Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_GROUP_INFO = Constant.Fixed.AUTH_SETTING_SERVER_GROUP_INFO.ServerSelect2
            Return False
        ElseIf strErrorResource = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Return True if another entry in the list has the same server group name
    ''' </summary>
    Public Shared Function IsDuplicateServerGroupName(ByVal objServerGroupInfo As DOServerGroupInfo, ByVal intListIndex As Integer, ByVal objServerGroupInfoList As CServerGroupInfoList) As Boolean
        ' Scans every entry except position intListIndex, which is the entry itself; an index
        ' outside the list compares against all entries.
        Dim boolReturn As Boolean = False

        With objServerGroupInfoList
            For nIndex As Integer = 0 To .Count - 1
                Dim objTempServerGroupInfo As DOServerGroupInfo = .Item(nIndex)
                If nIndex <> intListIndex Then
                    ' Entries with an empty name are skipped, so an empty name is never reported
                    ' as a duplicate.
                    If Not objTempServerGroupInfo.ServerGroupName = "" Then
                        ' Example: names "A", "", "B" with the entry at index 2 renamed to "A"
                        ' match at index 0 and return True.
                        If objTempServerGroupInfo.ServerGroupName = objServerGroupInfo.ServerGroupName Then
                            boolReturn = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End With
        Return boolReturn
    End Function
#End Region

#End Region 'Validation
End Class
End Namespace
