' Builds the localized display texts that the parameter tree and list views show for device
' settings, and refreshes the settings tree, its open views and the write button after device data
' changes. The Get* helpers turn raw setting values such as "All", "On", "Off" or limit flags into
' message strings held in my* fields, and the read-only properties expose further fixed messages.
' ChangeListViewSize and GetFindColumn map column definitions onto a ListView. UpdateTree and
' UpdateTree_Admin clear the per-node edit and error flags, recompute the trees, ask open views to
' redraw, and then enable the write button only when something is edited and nothing is in error.
Imports System.Text

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView

Namespace GUI
Partial Public Class CParameterInfo

#Region " Const"

#End Region

#Region " Variables"

#End Region


    ''' <summary>
    ''' Sums up the function limits of one user in three states: every checked limit fully open
    ''' gives myAllEnabled, every one closed gives myAllDisabled, and any mix gives myPartEnabled.
    ''' The string limits count as open only at "All", except address manual input, which counts
    ''' only at "On". So a user whose copy limit is "BlackOnly" always falls into the partial case.
    ''' </summary>
    Public Function GetUserPrintEnabled(ByVal objAuthUserSetting As CAuthUserSetting) As String
        Dim strReturn As New System.Text.StringBuilder
        With objAuthUserSetting
            If .FunctionLimit.EnablePrint2 = "All" AndAlso _
               .FunctionLimit.EnablePrintSend2 = "All" AndAlso _
               .FunctionLimit.EnableScan2 = "All" AndAlso _
               .FunctionLimit.EnableCopy2 = "All" AndAlso _
               .FunctionLimit.EnableFaxSend2 = "All" AndAlso _
               .FunctionLimit.IsEnableBox AndAlso _
               .FunctionLimit.IsEnableScanToUsb AndAlso _
               .FunctionLimit.EnableAddressManualInput = "On" AndAlso _
               .FunctionLimit.IsEnableWebBrowser AndAlso _
               .FunctionLimit.IsEnableAuthDevice AndAlso _
               .FunctionLimit.IsEnableMobilePrint AndAlso _
               .FunctionLimit.IsEnableFileUpload AndAlso _
               .FunctionLimit.IsEnableFileDownload AndAlso _
               .FunctionLimit.IsEnableUsbRead Then
                strReturn.Append(myAllEnabled)
            ElseIf .FunctionLimit.EnablePrint2 = "Off" AndAlso _
                   .FunctionLimit.EnablePrintSend2 = "Off" AndAlso _
                   .FunctionLimit.EnableScan2 = "Off" AndAlso _
                   .FunctionLimit.EnableCopy2 = "Off" AndAlso _
                   .FunctionLimit.EnableFaxSend2 = "Off" AndAlso _
                    .FunctionLimit.IsEnableBox = False AndAlso _
                    .FunctionLimit.IsEnableScanToUsb = False AndAlso _
                    .FunctionLimit.EnableAddressManualInput = "Off" AndAlso _
                    .FunctionLimit.IsEnableWebBrowser = False AndAlso _
                    .FunctionLimit.IsEnableAuthDevice = False AndAlso _
                    .FunctionLimit.IsEnableMobilePrint = False AndAlso _
                    .FunctionLimit.IsEnableFileUpload = False AndAlso _
                    .FunctionLimit.IsEnableFileDownload = False AndAlso _
                    .FunctionLimit.IsEnableUsbRead = False Then
                strReturn.Append(myAllDisabled)
            Else
                strReturn.Append(myPartEnabled)
            End If
        End With
        Return strReturn.ToString

    End Function

    ''' <summary>
    ''' Total print limit takes priority: when it is on, only that limit is shown and the color and
    ''' black-and-white limits are ignored. Otherwise color and black-and-white are listed in that
    ''' order, joined by ", ". For example, color on at 100 and black-and-white on at 200 gives
    ''' "&lt;color text&gt;:100, &lt;bw text&gt;:200". With no limit on, the result is an empty
    ''' string.
    ''' </summary>
    Public Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, ByVal objColorPrint As CColorPrint, ByVal objBwPrint As CBwPrint) As String
        Dim strMsg As New StringBuilder

        If objTotalPrint.IsLimitOn Then

            strMsg.Append(myTotalLimit)
            strMsg.Append(":")
            strMsg.Append(objTotalPrint.Limit.ToString)
        Else
            If objColorPrint.IsLimitOn Then
                strMsg.Append(myColorLimit)
                strMsg.Append(":")
                strMsg.Append(objColorPrint.Limit.ToString)
            End If

            If objBwPrint.IsLimitOn Then
                ' The separator is added only when a color entry was already written, so a lone
                ' black-and-white limit has no leading comma.
                If strMsg.ToString <> "" Then
                    strMsg.Append(", ")
                End If

                strMsg.Append(myBwLimit)
                strMsg.Append(":")
                strMsg.Append(objBwPrint.Limit.ToString)
            End If

        End If


        Return strMsg.ToString
    End Function

    ''' <summary>
    ''' Formats usage against limit as "counter / limit". For example, counter "35" with the limit
    ''' on at "100" gives "35 / 100". With the limit off, the no-limit text replaces the number, and
    ''' the counter is always shown.
    ''' </summary>
    Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
        Dim strMsg As New StringBuilder

        strMsg.Append(strCounter)
        strMsg.Append(" / ")

        If blnLimitOn Then
            strMsg.Append(strLimit)

        Else
            strMsg.Append(myNoLimitSetting)

        End If

        Return strMsg.ToString
    End Function

    ''' <summary>
    ''' Same as GetCounterLimit without the counter part: the limit text itself, or the no-limit
    ''' message when the limit is off.
    ''' </summary>
    Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
        Dim strMsg As New StringBuilder

        If blnLimitOn Then
            strMsg.Append(strLimit)
        Else
            strMsg.Append(myNoLimitSetting)
        End If

        Return strMsg.ToString
    End Function


    Public Function GetNoSettingMessage() As String
        Return myNoSetting
    End Function

    Public Function GetStartRunningMessage() As String
        Return myStartRunning
    End Function


    ''' <summary>
    ''' Two-state display: the enabled text when true, otherwise a bare dash rather than a
    ''' "disabled" message.
    ''' </summary>
    Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
        If blnFunctionEnabled = True Then
            Return myFunctionEnabled
        Else
            Return "-"
        End If
    End Function
    ''' <summary>
    ''' Accepts both boolean strings and setting keywords. Boolean.TryParse runs first, so "True" or
    ''' "false" in any case is handled before the keyword checks. Keywords are compared after
    ''' ToUpper, so "on", "ALL" and "BlackOnly" match in any case. Null, empty, "Off" and any
    ''' unknown value all give "-".
    ''' </summary>
    Public Function GetFunctionEnabled3way(ByVal strFunctionEnabled As String) As String
        Dim res As Boolean
        If String.IsNullOrEmpty(strFunctionEnabled) Then
            Return "-"
        ElseIf Boolean.TryParse(strFunctionEnabled, res) Then
            If res = True Then
                Return myFunctionEnabled
            Else
                Return "-"
            End If
        ElseIf strFunctionEnabled.ToUpper() = "On".ToUpper() Then
            Return myFunctionEnabled
        ElseIf strFunctionEnabled.ToUpper() = "All".ToUpper() Then
            Return myFunctionEnabled
        ElseIf strFunctionEnabled.ToUpper() = "BlackOnly".ToUpper() Then
            Return myFunctionBlackOnly
        ElseIf strFunctionEnabled.ToUpper() = "Off".ToUpper() Then
            Return "-"
        Else
            Return "-"
        End If
    End Function
    ''' <summary>
    ''' Unlike GetFunctionEnabled3way, these comparisons use VB string equality without
    ''' upper-casing, and "FaxOnly" has its own message.
    ''' </summary>
    Public Function GetAddressManualInputFunctionEnabled(ByVal strAddressManualInputFunctionEnabled As String) As String
        If strAddressManualInputFunctionEnabled = "On" Then
            Return myFunctionEnabled
        ElseIf strAddressManualInputFunctionEnabled = "FaxOnly" Then
            Return myFunctionFaxOnly
        Else
            Return "-"
        End If
    End Function
    ''' <summary>
    ''' Maps a box attribute keyword to its display text. Any value not listed, including null,
    ''' gives an empty string rather than "-", so the cell shows blank.
    ''' </summary>
    Public Function GetBoxAttribute(ByVal strAttribute As String) As String

        Select Case strAttribute
            Case "Public"
                Return myBoxAttributePublic

            Case "Private"
                Return myBoxAttributePrivate

            Case "PrivateAndPublic"
                Return myBoxAttributePrivateAndPublic

            Case "AllAttribute"
                Return myBoxAttributeAllAttribute

            Case "Group"
                Return myBoxAttributeGroup

            Case "GroupAndPublic"
                Return myBoxAttributeGroupAndPublic

            Case "GroupAndPrivate"
                Return myBoxAttributeGroupAndPrivate

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Maps packet filter keywords, covering permit/deny, enabled/disabled and receive/send
    ''' direction, to display text. An unknown value gives an empty string.
    ''' </summary>
    Public Function GetPacketAttribute(ByVal strAttribute As String) As String
        Select Case strAttribute

            Case "Allow"
                Return myPacketAttributePermit

            Case "Deny"
                Return myPacketAttributeDeny

            Case "Enabled"
                Return myPacketAttributeEnable

            Case "Disabled"
                Return myPacketAttributeDisable

            Case "Receive"
                Return myPacketAttributeReceive

            Case "Send"
                Return myPacketAttributeSend

            Case Else
                Return ""

        End Select
    End Function


    ''' <summary>
    ''' Maps a box type keyword to its display text. Unknown types give an empty string.
    ''' </summary>
    Public Function GetBoxType(ByVal strBoxType As String) As String
        Select Case strBoxType
            Case "User"
                Return myBoxTypeUser

            Case "Relay"
                Return myBoxTypeRelay

            Case "BulletinBoard"
                Return myBoxTypeBulletinBoard

            Case Else
                Return ""
        End Select

    End Function


    ''' <summary>
    ''' The properties from here on only expose the prepared message fields to callers. None of them
    ''' computes anything.
    ''' </summary>
    Public ReadOnly Property MsgFuncON() As String
        Get
            Return myFunctionOn
        End Get
    End Property

    Public ReadOnly Property MsgFuncOFF() As String
        Get
            Return myFunctionOff
        End Get
    End Property

    Public ReadOnly Property MsgFuncAUTO() As String
        Get
            Return myFunctionAuto
        End Get
    End Property

    Public ReadOnly Property MsgFuncNoSetting() As String
        Get
            Return myFunctionNoSetting
        End Get
    End Property

    Public ReadOnly Property MsgFuncSetting() As String
        Get
            Return myFunctionSetting
        End Get
    End Property

    Public ReadOnly Property EnabledMessage() As String
        Get
            Return myEnabledMessage
        End Get
    End Property

    Public ReadOnly Property DisabledMessage() As String
        Get
            Return myDisabledMessage
        End Get
    End Property
    Public ReadOnly Property OnMessage() As String
        Get
            Return myOnMessage
        End Get
    End Property

    Public ReadOnly Property OffMessage() As String
        Get
            Return myOffMessage
        End Get
    End Property

    Public ReadOnly Property ConnectEnabledMessage() As String
        Get
            Return myConnectEnabled
        End Get
    End Property

    Public ReadOnly Property ConnectDisabledMessage() As String
        Get
            Return myConnectDisabled
        End Get
    End Property
    Public ReadOnly Property ManageOnMessage() As String
        Get
            Return myManageOn
        End Get
    End Property
    Public ReadOnly Property ManageOffMessage() As String
        Get
            Return myManageOff
        End Get
    End Property
    Public ReadOnly Property DoUseMessage() As String
        Get
            Return myDoUseMessage
        End Get
    End Property

    Public ReadOnly Property DoUse2Message() As String
        Get
            Return myDoUse2Message
        End Get
    End Property

    Public ReadOnly Property DoNotUse2Message() As String
        Get
            Return myDoNotUse2Message
        End Get
    End Property

    Public ReadOnly Property AddInitial() As String
        Get
            Return myAddInitial
        End Get
    End Property

    Public ReadOnly Property QuoteMessage() As String
        Get
            Return myQuoteMessage
        End Get
    End Property

    Public ReadOnly Property UnquoteMessage() As String
        Get
            Return myUnquoteMessage
        End Get
    End Property

    Public ReadOnly Property CanRegistMessage() As String
        Get
            Return myCanRegistMessage
        End Get
    End Property

    Public ReadOnly Property CanNotRegistMessage() As String
        Get
            Return myCanNotRegistMessage
        End Get
    End Property
    Public ReadOnly Property DoNotUseMessage() As String
        Get
            Return myDoNotUseMessage
        End Get
    End Property

    Public ReadOnly Property PasswordEnableMessage() As String
        Get
            Return myEnablePassword
        End Get
    End Property

    ''' <summary>
    ''' Declared Default, so indexing a CParameterInfo instance with a string, as in obj("x"),
    ''' reaches this getter.
    ''' </summary>
    Default Public ReadOnly Property AccountStop(ByVal _Check As String) As String
        Get
            Return myStop
        End Get
    End Property

    Public ReadOnly Property AccountNonStop(ByVal _Check As String) As String
        Get
            Return myNonStop
        End Get
    End Property


    Public ReadOnly Property PasswordDisableMessage() As String
        Get
            Return myDisablePassword
        End Get
    End Property

    Public ReadOnly Property Disapproval() As String
        Get
            Return myDisapproval
        End Get
    End Property

    Public ReadOnly Property Permission() As String
        Get
            Return myPermission
        End Get
    End Property

    Public ReadOnly Property WebBrowserPermission() As String
        Get
            Return myWebBrowserPermission
        End Get
    End Property


    Public ReadOnly Property EncodeMessage() As String
        Get
            Return myEncodeMessage
        End Get
    End Property

    Public ReadOnly Property NotEncodeMessage() As String
        Get
            Return myNotEncodeMessage
        End Get
    End Property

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


#Region "リストビューサイズ変更共通メソッド"
    ''' <summary>
    ''' Fits ListView column widths to the control. Visible definitions are packed in order into
    ''' consecutive ListView column slots. Fixed widths are copied as they are. A definition with a
    ''' negative width is the auto column and gets whatever width remains after 22 is taken off the
    ''' control width, but never less than 70. Example: a 522-wide list with fixed columns 100 and
    ''' 150 gives the auto column 500 - 250 = 250. A 322-wide list would give 50, which is raised to
    ''' 70.
    ''' </summary>
    Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListColumnCollection, _
                                         ByVal lstListView As System.Windows.Forms.ListView)
        Dim dblAdjustedSize As Double = lstListView.Size.Width - 22.0
        Dim iDefaultWidth As Integer = 0
        Dim iAuto As Integer = -1
        Dim objColumnWidth() As Integer
        With lstListView
            If .Columns.Count > 0 Then
                ' The width array is sized by the ListView's own column count. Slots that no
                ' visible definition fills, including auto slots other than the last one, keep
                ' width 0.
                ReDim objColumnWidth(.Columns.Count - 1)
                Dim iColumn As Integer = 0

                For iListIndex As Integer = 0 To objListColumnCollection.Count - 1
                    With objListColumnCollection(iListIndex)
                        If .ColumnVisible Then
                            If .ColumnWidth < 0 Then
                                ' When several definitions have a negative width, iAuto is
                                ' overwritten each time, so only the last one gets the remaining
                                ' width.
                                iAuto = iColumn
                            Else
                                objColumnWidth(iColumn) = .ColumnWidth
                                iDefaultWidth = iDefaultWidth + .ColumnWidth
                            End If
                            iColumn = iColumn + 1
                        End If
                    End With
                Next iListIndex

                'Auto Size
                If iAuto <> -1 Then
                    ' iDefaultWidth counts only visible fixed columns, so hidden columns take no
                    ' space from the auto column.
                    objColumnWidth(iAuto) = (CInt(dblAdjustedSize) - iDefaultWidth)
                    If objColumnWidth(iAuto) <= 70 Then
                        objColumnWidth(iAuto) = 70
                    End If
                End If

                ' Every ListView column gets a width here, including those left at 0 above.
                For iIndex As Integer = 0 To CInt(UBound(objColumnWidth, 1))
                    .Columns(iIndex).Width = objColumnWidth(iIndex)
                Next iIndex
                Erase objColumnWidth
            End If
        End With

    End Sub

#End Region


    Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListColumnCollection) As Integer
        Return GetColumn(iPos, objListColumnCollection)
    End Function

    ''' <summary>
    ''' Returns the collection index, not the visible position, of the first visible column whose
    ''' ItemNo equals iPos. It returns -1 when no visible column matches, so callers must check
    ''' before using the result as an index.
    ''' </summary>
    Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListColumnCollection) As Integer
        Dim iFindColumn As Integer = -1
        For i As Integer = 0 To objListColumnCollection.Count - 1
            If objListColumnCollection(i).ColumnVisible AndAlso _
                objListColumnCollection(i).ItemNo = iPos Then
                iFindColumn = i
                Exit For
            End If
        Next i

        Return iFindColumn

    End Function

    ''' <summary>
    ''' Resets the edit and error flags of every node before a tree refresh. It walks the bounds of
    ''' myIsErrorNode and uses the same index on myIsEditedNode, so both arrays must be at least
    ''' that long.
    ''' </summary>
    Private Sub ClearUpdateCounter()

        Dim i As Integer

        For i = 0 To UBound(myIsErrorNode)
            myIsErrorNode(i) = False
            myIsEditedNode(i) = False
        Next i

    End Sub

    ''' <summary>
    ''' Late-bound call: the view at this slot must expose a public method with exactly this name,
    ''' or CallByName throws at run time. Nothing happens when that view is not open.
    ''' </summary>
    Public Sub updateMfpAuthLdapCardInformationWriteSetting()

        If Not myAbstractMfpView(TreeItem_AuthLdapCardInformationWriteSetting) Is Nothing Then
            CallByName(myAbstractMfpView(TreeItem_AuthLdapCardInformationWriteSetting), "Refrash", CallType.Method)
        End If
    End Sub

    ''' <summary>
    ''' Full refresh after device data changes. Flags are cleared first so the tree updates start
    ''' from a clean state. Then the auth, address and VLAN trees are recomputed, open views
    ''' redisplay their data, the admin tree is handled, and the write button state is decided from
    ''' the results. The optional flags choose which list views reload. The address info views are
    ''' always redrawn.
    ''' </summary>
    Public Sub UpdateTree(ByVal objDevice As CDevice, _
                          Optional ByVal blnUpdateTrackList As Boolean = False, _
                          Optional ByVal blnUpdateUserList As Boolean = False, _
                          Optional ByVal blnUpdateUserBoxList As Boolean = False)
        ClearUpdateCounter()

        Dim enmEditFlag As EEditFlag

        UpdateAuthTree(objDevice)
        UpdateAuthTreeVLAN(objDevice)
        UpdateAddressTreeVLAN(objDevice)
        UpdateAddressTree(objDevice)

        ' Views are held by slot. Slots 7, 5 and 6 are cast to their concrete form types, so each
        ' must hold that type when not Nothing, or CType throws.
        If Not myAbstractMfpView(7) Is Nothing Then
            CType(myAbstractMfpView(7), MdiChild.AddressSetting.MfpAddressInfo).DispData()
        End If

        If blnUpdateTrackList Then
            If Not myAbstractMfpView(5) Is Nothing Then
                CType(myAbstractMfpView(5), MdiChild.AuthSetting.MfpTrackSetting).DispListView()
            End If
        End If

        If blnUpdateUserList Then
            If Not myAbstractMfpView(6) Is Nothing Then
                CType(myAbstractMfpView(6), MdiChild.AuthSetting.MfpUserSetting).DispListView()
            End If
        End If

        If Not myAbstractMfpView(TreeItem_AddressInfoVLAN) Is Nothing Then
            CallByName(myAbstractMfpView(TreeItem_AddressInfoVLAN), "DispData", CallType.Method)
        End If

        ' The VLAN user list reloads under the same flag as the standard user list.
        If blnUpdateUserList Then
            If Not myAbstractMfpView(TreeItem_UserSettingVLAN) Is Nothing Then
                CallByName(myAbstractMfpView(TreeItem_UserSettingVLAN), "DispListView", CallType.Method)
            End If
        End If

        If blnUpdateUserBoxList Then
            If Not myAbstractMfpView(TreeItem_BoxList) Is Nothing Then
                CallByName(myAbstractMfpView(TreeItem_BoxList), "DispListView", CallType.Method)
            End If
        End If

        ' When admin settings are not loaded, the admin part counts as Registered, meaning
        ' unchanged and error-free, so it neither blocks nor enables writing.
        If myDeviceManagementInfo.LoadConfigList.Item(EFunction.Admin).DoLoad = True Then
            UpdateAdminTree(enmEditFlag, objDevice)
        Else
            enmEditFlag = EEditFlag.Registered
        End If

        ' The menu state is refreshed after the tree updates and before the button decision, so it
        ' sees the newly computed node states.
        myFDeviceView.SetMenuEnabled()

        myAdminSettingEdited = IsAdminSettingEdited(enmEditFlag)
        myAdminSettingOnError = IsAdminSettingError(enmEditFlag)

        ' Errors take priority over edits. Any error in any area disables writing even when edits
        ' exist. Writing is enabled only when at least one area is edited and none is in error.
        If IsAuthSettingError() OrElse _
            IsAddressSettingError() OrElse _
            myAdminSettingOnError OrElse _
            IsAuthSettingVLANError() OrElse _
            IsAddressSettingVLANError() Then
            SetEnabledWriteButton(False)
        Else
            If IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited OrElse IsAuthSettingVLANEdited() OrElse IsAddressSettingVLANEdited() Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Admin-only version of UpdateTree: only the admin tree is recomputed, and the button decision
    ''' leaves out the VLAN error and edit checks. Because all node flags are cleared first, the
    ''' auth and address checks read whatever state the clearing left behind.
    ''' </summary>
    Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)

        ClearUpdateCounter()

        Dim enmEditFlag As EEditFlag

        If myDeviceManagementInfo.LoadConfigList.Item(EFunction.Admin).DoLoad = True Then
            UpdateAdminTree(enmEditFlag, objDevice)
        Else
            enmEditFlag = EEditFlag.Registered
        End If

        myFDeviceView.SetMenuEnabled()

        myAdminSettingEdited = IsAdminSettingEdited(enmEditFlag)
        myAdminSettingOnError = IsAdminSettingError(enmEditFlag)

        If IsAuthSettingError() OrElse _
            IsAddressSettingError() OrElse _
            myAdminSettingOnError Then
            SetEnabledWriteButton(False)
        Else
            If IsAuthSettingEdited() OrElse _
                IsAddressSettingEdited() OrElse _
                myAdminSettingEdited Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Computes an edit state for each admin function node and hands the admin root's state back
    ''' through enmParentEditFlag. Leaf states come from UpdateAdminNode. They are pushed up every
    ''' ancestor so that a parent shows Modified or OnError whenever any descendant does. Node texts
    ''' are then set from the final states, and the root views re-check their sub-items.
    ''' </summary>
    Private Sub UpdateAdminTree(ByRef enmParentEditFlag As EEditFlag, ByVal objDevice As CDevice)
        Dim i As Integer
        Dim SubIndex As Integer
        Dim SubNode As System.Windows.Forms.TreeNode
        Dim enmEditFlag() As EEditFlag

        ' One state per entry of FunctionValueArray. Indexes match FunctionNodeArray and the
        ' values returned by NodeToIndex.
        ReDim enmEditFlag(UBound(FunctionValueArray))

        UpdateAdminNode(enmEditFlag, objDevice)

#Region " 葉のノードのエラー状態を親ノードに伝搬させる "
        For i = 0 To UBound(FunctionValueArray)
            If enmEditFlag(i) <> EEditFlag.NotRegistered Then      '表示しないノード以外に対して
                If Not FunctionNodeArray(i) Is Nothing Then    'iのノードが存在しているかチェック
                    SubNode = FunctionNodeArray(i).Parent
                    ' Walks up to the tree root, not just to the direct parent. For example, with
                    ' leaf OnError, parent Registered and grandparent Modified, the parent becomes
                    ' OnError and the grandparent, being Modified, is raised to OnError too.
                    While Not SubNode Is Nothing
                        SubIndex = NodeToIndex(CType(SubNode.Tag, CIT5Ph42PluginTypes.FunctionTreeNodeType))
                        ' A parent whose Tag maps to no index is skipped, but the walk still
                        ' continues to its own parent.
                        If SubIndex <> -1 Then  '存在する場合'
                            Select Case enmEditFlag(SubIndex)
                                Case EEditFlag.OnError
                                    '自分のノードがエラーならできない'

                                Case EEditFlag.Modified
                                    ' A Modified parent is only raised to OnError. A Modified
                                    ' child leaves it Modified.
                                    If enmEditFlag(i) = EEditFlag.OnError Then
                                        enmEditFlag(SubIndex) = EEditFlag.OnError
                                    End If

                                Case EEditFlag.Registered
                                    '正常の場合'
                                    Select Case enmEditFlag(i)
                                        Case EEditFlag.Registered       '設定変更無し'
                                            'そのままにしておく'

                                        Case EEditFlag.Modified       '設定された'
                                            enmEditFlag(SubIndex) = EEditFlag.Modified

                                        Case EEditFlag.OnError      'エラー
                                            enmEditFlag(SubIndex) = EEditFlag.OnError

                                        Case Else

                                    End Select
                                ' Parents marked NotRegistered, or in any other state, keep their
                                ' flag, so hidden parents are never given a state.
                                Case Else

                            End Select
                        End If
                        SubNode = SubNode.Parent
                    End While

                End If
            End If
        Next i
#End Region


        ' States are final after propagation, so each displayed node's text reflects both its own
        ' state and those of its descendants. NotRegistered nodes get no text update.
        For i = 0 To UBound(FunctionValueArray)     'すべてのノードに対して'
            If enmEditFlag(i) <> EEditFlag.NotRegistered Then     '表示するノードだったら'
                Select Case enmEditFlag(i)                      'ノードの状態を判断する'
                    Case EEditFlag.Registered
                        SetNodeText(NodeType.Normal, i)

                    Case EEditFlag.Modified
                        SetNodeText(NodeType.Edited, i)

                    Case EEditFlag.OnError
                        SetNodeText(NodeType.OnError, i)

                    Case Else

                End Select
            End If
        Next i

        ' The admin root's propagated state becomes the caller's admin flag, which then drives
        ' IsAdminSettingEdited and IsAdminSettingError.
        enmParentEditFlag = enmEditFlag(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CIT5Ph42PluginTypes.FunctionTreeNodeType)))

        ' Root views that are open re-evaluate their sub-items after node states change. These
        ' calls are late bound by method name.
        If Not myAbstractMfpView(TreeItem_PowerManageRoot) Is Nothing Then
            CallByName(myAbstractMfpView(TreeItem_PowerManageRoot), "ReviewSubItem", CallType.Method)
        End If

        If Not myAbstractMfpView(TreeItem_IpFilterRoot) Is Nothing Then
            CallByName(myAbstractMfpView(TreeItem_IpFilterRoot), "ReviewSubItem", CallType.Method)
        End If

        If Not myAbstractMfpView(TreeItem_Ipv6FilterRoot) Is Nothing Then
            CallByName(myAbstractMfpView(TreeItem_Ipv6FilterRoot), "ReviewSubItem", CallType.Method)
        End If

    End Sub

End Class

End Namespace
