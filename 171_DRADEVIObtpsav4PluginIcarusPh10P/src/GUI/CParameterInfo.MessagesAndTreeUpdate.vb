' Keeps a device-settings tree and its list views in step with a device's edit and error state,
' and sizes list-view columns. UpdateTree clears the per-node counters, refreshes the auth,
' address and admin branches and selected views, then enables the write button only when nothing
' is in error and something is edited. UpdateTree_Admin runs the same sequence for the admin
' branch alone. UpdateAdminTree pushes each admin node's state up to its ancestors before
' relabelling the nodes. Views are reached through myAbstractMfpView, some by name at run time.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AuthSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.BoxInfo
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main


Namespace GUI

  Partial Public Class CParameterInfo
#Region "Const/Private Const"

#End Region
#Region "Variables"

#End Region

#Region "Constructor"

#End Region

#Region "Property"
    ''' <summary>
    ''' Each message property only returns a private field of this partial class and has no setter.
    ''' </summary>
    Public ReadOnly Property NonIntervalMessage() As String
      Get
        Return myNonIntervalMessage
      End Get
    End Property

    Public ReadOnly Property IntervalMessage() As String
      Get
        Return myIntervalMessage
      End Get
    End Property

    Public ReadOnly Property ControlsMessage() As String
      Get
        Return myControlsMessage
      End Get
    End Property

    Public ReadOnly Property NotControlsMessage() As String
      Get
        Return myNotControlsMessage
      End Get
    End Property

    Public ReadOnly Property ChangedMessage() As String
      Get
        Return myChangedMessage
      End Get
    End Property

    Public ReadOnly Property NotChangedMessage() As String
      Get
        Return myNotChangedMessage
      End Get
    End Property

    Public ReadOnly Property InitMessage() As String
      Get
        Return myInitMessage
      End Get
    End Property

    ''' <summary>
    ''' The two reconnect properties return fields whose names differ from the property names.
    ''' </summary>
    Public ReadOnly Property DoServerReConnectMessageLogin() As String
      Get
        Return myAuthServerReConnectLogin
      End Get
    End Property

    Public ReadOnly Property DoServerReConnectMessageTime() As String
      Get
        Return myAuthServerReConnectTime
      End Get
    End Property

    Public ReadOnly Property OverwriteMessage() As String
      Get
        Return myOverwriteMessage
      End Get
    End Property

    Public ReadOnly Property NoOverwriteMessage() As String
      Get
        Return myNoOverwriteMessage
      End Get
    End Property
#End Region

#Region "Function"

    ''' <summary>
    ''' Gives each visible column its configured width and the one auto-sized column whatever width
    ''' is left over.
    ''' </summary>
    Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListColumnCollection, ByVal lstListView As ListView)
      Dim dblWidth As Double
      Dim i, intAutoColumn, intTotalWidth As Integer
      Dim intWidths() As Integer
      Dim intColumn As Integer

      ' The list view width is reduced by 22 before any column width is taken from it, e.g. 500
      ' becomes 478.
      dblWidth = lstListView.Size.Width - 22.0
      intTotalWidth = 0
      intAutoColumn = -1
      With lstListView
        If .Columns.Count > 0 Then
          ' Widths are indexed by visible position, so any ListView column left unfilled is set to
          ' width 0.
          ReDim intWidths(.Columns.Count - 1)
          intColumn = 0
          For i = 0 To objListColumnCollection.Count - 1
            With objListColumnCollection(i)
              If .ColumnVisible Then
                If .ColumnWidth < 0 Then
                  ' A negative ColumnWidth marks the auto column; if several visible columns are
                  ' negative, the last one wins and the earlier ones keep width 0.
                  intAutoColumn = intColumn
                Else
                  intWidths(intColumn) = .ColumnWidth
                  intTotalWidth += .ColumnWidth
                End If
                intColumn += 1
              End If
            End With
          Next
          If intAutoColumn <> -1 Then
            ' The auto column gets the remainder, e.g. 478 minus fixed widths 100 and 150 gives
            ' 228, with a floor of 70 when the remainder is 70 or less.
            intWidths(intAutoColumn) = CInt(dblWidth) - intTotalWidth
            If intWidths(intAutoColumn) <= 70 Then
              intWidths(intAutoColumn) = 70
            End If
          End If
          For i = 0 To UBound(intWidths)
            .Columns(i).Width = intWidths(i)
          Next
          intWidths = Nothing
        End If
      End With
    End Sub

    ''' <summary>
    ''' Public wrapper that exposes the private lookup unchanged.
    ''' </summary>
    Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListColumnCollection) As Integer
      Return GetColumn(iPos, objListColumnCollection)
    End Function

    ''' <summary>
    ''' Returns the collection index, not the visible position, of the first visible column whose
    ''' ItemNo matches, or -1 when none does.
    ''' </summary>
    Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListColumnCollection) As Integer
      Dim i As Integer
      Dim intResult As Integer = -1

      For i = 0 To objListColumnCollection.Count - 1
        If objListColumnCollection(i).ColumnVisible AndAlso objListColumnCollection(i).ItemNo = iPos Then
          intResult = i
          Exit For
        End If
      Next
      Return intResult
    End Function

    ''' <summary>
    ''' Resets the error and edited flags for every node; the loop bound comes from myIsErrorNode
    ''' alone, so myIsEditedNode must be at least as long.
    ''' </summary>
    Private Sub ClearUpdateCounter()
      Dim i As Integer

      For i = 0 To UBound(myIsErrorNode)
        myIsErrorNode(i) = False
        myIsEditedNode(i) = False
      Next
    End Sub

    Public Sub updateMfpAuthLdapCardInformationWriteSetting()
      If myAbstractMfpView(TreeItem_AuthLdapCardInformationWriteSetting) IsNot Nothing Then
        ' The view's method is looked up by this exact name at run time, so renaming it on the
        ' view breaks this call without a compile error.
        CallByName(myAbstractMfpView(TreeItem_AuthLdapCardInformationWriteSetting), "Refrash", CallType.Method)
      End If
    End Sub

    ''' <summary>
    ''' The optional flags choose which list views are redrawn; the address info view at slot 7 is
    ''' redrawn whenever it exists.
    ''' </summary>
    Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False, Optional ByVal blnUpdateUserBoxList As Boolean = False)
      Dim enmAdminEditFlag As EEditFlag

      ' Counters are cleared first so that the tree updates below start from a clean state.
      ClearUpdateCounter()
      UpdateAuthTree(objDevice)
      UpdateAddressTree(objDevice)
      If myAbstractMfpView(7) IsNot Nothing Then
        CType(myAbstractMfpView(7), MfpAddressInfo).DispData()
      End If
      If blnUpdateTrackList AndAlso myAbstractMfpView(5) IsNot Nothing Then
        CType(myAbstractMfpView(5), MfpTrackSetting).DispListView()
      End If
      If blnUpdateUserList AndAlso myAbstractMfpView(6) IsNot Nothing Then
        CType(myAbstractMfpView(6), MfpUserSetting).DispListView()
      End If
      If blnUpdateUserBoxList AndAlso myAbstractMfpView(TreeItem_BoxList) IsNot Nothing Then
        CType(myAbstractMfpView(TreeItem_BoxList), MfpBoxList).DispListView()
      End If
      ' When admin settings are not loaded, the admin branch counts as Registered, meaning neither
      ' edited nor in error.
      If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminSetting).DoLoad Then
        UpdateAdminTree(enmAdminEditFlag, objDevice)
      Else
        enmAdminEditFlag = EEditFlag.Registered
      End If
      myFDeviceView.SetMenuEnabled()
      myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
      myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
      ' Errors take priority over edits: any branch in error disables writing even if other
      ' branches are edited.
      If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
        SetEnabledWriteButton(False)
      ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
        SetEnabledWriteButton(True)
      Else
        SetEnabledWriteButton(False)
      End If
    End Sub

    ''' <summary>
    ''' Refreshes only the admin branch, but the write button still takes the auth and address error
    ''' and edited checks into account.
    ''' </summary>
    Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)
      Dim enmAdminEditFlag As EEditFlag

      ClearUpdateCounter()
      If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminSetting).DoLoad Then
        UpdateAdminTree(enmAdminEditFlag, objDevice)
      Else
        enmAdminEditFlag = EEditFlag.Registered
      End If
      myFDeviceView.SetMenuEnabled()
      myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
      myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
      If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
        SetEnabledWriteButton(False)
      ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
        SetEnabledWriteButton(True)
      Else
        SetEnabledWriteButton(False)
      End If
    End Sub

    ''' <summary>
    ''' Returns through enmParentEditFlag the merged state of the admin root node, for UpdateTree to
    ''' turn into the edited and error flags.
    ''' </summary>
    Private Sub UpdateAdminTree(ByRef enmParentEditFlag As EEditFlag, ByVal objDevice As CDevice)
      Dim enmEditFlags(UBound(FunctionValueArray)) As EEditFlag
      ' UpdateAdminNode fills one flag per entry of FunctionValueArray, indexed like
      ' FunctionNodeArray.
      UpdateAdminNode(enmEditFlags, objDevice)

      Dim i, intParentIndex As Integer
      Dim objParentNode As TreeNode
      Dim j As Integer

      For i = 0 To UBound(FunctionValueArray)
        ' Unregistered nodes and nodes without a tree node do not affect their ancestors.
        If enmEditFlags(i) <> EEditFlag.NotRegistered AndAlso FunctionNodeArray(i) IsNot Nothing Then
          objParentNode = FunctionNodeArray(i).Parent
          ' Every supported node walks all of its ancestors itself, so the result does not depend
          ' on loop order. The precedence is OnError over Modified over Registered. NotRegistered
          ' ancestors are never changed.
          Do While objParentNode IsNot Nothing
            intParentIndex = NodeToIndex(CType(objParentNode.Tag, CIcarusPh10PluginTypes.FunctionTreeNodeType))
            ' An ancestor that NodeToIndex cannot map is skipped, but the walk still goes on to
            ' its own parent.
            If intParentIndex <> -1 Then
              Select Case enmEditFlags(intParentIndex)
                Case EEditFlag.OnError
                Case EEditFlag.Modified
                  ' For example, a child in OnError under a Modified parent and a Registered
                  ' grandparent leaves both ancestors at OnError.
                  If enmEditFlags(i) = EEditFlag.OnError Then
                    enmEditFlags(intParentIndex) = EEditFlag.OnError
                  End If
                Case EEditFlag.Registered
                  Select Case enmEditFlags(i)
                    Case EEditFlag.OnError
                      enmEditFlags(intParentIndex) = EEditFlag.OnError
                    Case EEditFlag.Modified
                      enmEditFlags(intParentIndex) = EEditFlag.Modified
                  End Select
              End Select
            End If
            objParentNode = objParentNode.Parent
          Loop
        End If
      Next

      ' Labels are set only after all propagation is done, so each node shows its final merged
      ' state.
      For j = 0 To UBound(FunctionValueArray)
        If enmEditFlags(j) <> EEditFlag.NotRegistered Then
          Select Case enmEditFlags(j)
            Case EEditFlag.Registered
              SetNodeText(NodeType.Normal, j)
            Case EEditFlag.Modified
              SetNodeText(NodeType.Edited, j)
            Case EEditFlag.OnError
              SetNodeText(NodeType.OnError, j)
          End Select
        End If
      Next

      ' The admin root's index comes from its tag, so this reads the state merged from every admin
      ' node below it.
      enmParentEditFlag = enmEditFlags(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CIcarusPh10PluginTypes.FunctionTreeNodeType)))

      ' Root views for power management and the IP and IPv6 filters are told by name at run time
      ' to review their sub-items once the flags have settled.
      If myAbstractMfpView(TreeItem_PowerManageRoot) IsNot Nothing Then
        CallByName(myAbstractMfpView(TreeItem_PowerManageRoot), "ReviewSubItem", CallType.Method)
      End If
      If myAbstractMfpView(TreeItem_IpFilterRoot) IsNot Nothing Then
        CallByName(myAbstractMfpView(TreeItem_IpFilterRoot), "ReviewSubItem", CallType.Method)
      End If
      If myAbstractMfpView(TreeItem_Ipv6FilterRoot) IsNot Nothing Then
        CallByName(myAbstractMfpView(TreeItem_Ipv6FilterRoot), "ReviewSubItem", CallType.Method)
      End If
    End Sub

#Region "Read/Write File"

#End Region

#End Region

  End Class

End Namespace
