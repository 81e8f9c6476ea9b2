' Holds the screen's message strings and keeps the parameter tree and list views in step with a
' device's data. UpdateTree rebuilds the authentication and address branches, and the
' administration branch when the UserMountControl function is loaded. It then refreshes whichever
' opened views the caller asked for. Last, it enables the write button only when some branch is
' edited and none is in error. UpdateTree_Admin does the same for the administration branch alone,
' and UpdateAdminTree rolls per-function edit flags up the tree, restyles node text and hands the
' administration root's flag back through a ByRef parameter.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild

Namespace GUI
    ''' <summary>
    ''' 機能選択画面クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CParameterInfo

        'Manegement System Kanri 2010/07/13 From ------->>>>
        'Manegement System Kanri 2010/07/13 End <<<<-------

        ' 2012/11/14 start for v3.10

        Public ReadOnly Property WebBrowserPermission() As String
            Get
                Return myWebBrowserPermission
            End Get
        End Property
        ' 2012/11/14 end for v3.10

        ''' <summary>
        '''  暗号化
        ''' </summary>
        Public ReadOnly Property EncodeMessage() As String
            Get
                Return myEncodeMessage
            End Get
        End Property

        ''' <summary>
        '''  暗号化したくない
        ''' </summary>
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

        'Manegement System Kanri 2010/07/13 From ------->>>>
        ''' <summary>
        ''' 運用管理機能の設定内容を反映させる
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ControlsMessage() As String
            Get
                Return myControlsMessage
            End Get
        End Property

        ''' <summary>
        ''' 運用管理機能の設定内容を反映させない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NotControlsMessage() As String
            Get
                Return myNotControlsMessage
            End Get
        End Property

        ''' <summary>
        ''' 設定が変更されました
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ChangedMessage() As String
            Get
                Return myChangedMessage
            End Get
        End Property

        ''' <summary>
        ''' 設定は変更されません
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property NotChangedMessage() As String
            Get
                Return myNotChangedMessage
            End Get
        End Property

        ''' <summary>
        ''' テキスト初期化
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property InitMessage() As String
            Get
                Return myInitMessage
            End Get
        End Property
        'Manegement System Kanri 2010/07/13 End <<<<-------

        '2010.06.09 ES182 Start------------------>>>>

        Public ReadOnly Property DoServerReConnectMessageLogin() As String
            Get
                ' Returns the login reconnect text held in myAuthServerReConnectLogin; the
                ' property and field names differ.
                Return myAuthServerReConnectLogin
            End Get
        End Property

        Public ReadOnly Property DoServerReConnectMessageTime() As String
            Get
                ' Returns the time reconnect text held in myAuthServerReConnectTime; the property
                ' and field names differ.
                Return myAuthServerReConnectTime
            End Get
        End Property

        '2010.06.09 ES182 End------------------<<<<

        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstListView As System.Windows.Forms.ListView)

            ' Visible definitions with a non-negative ColumnWidth get that width, and a visible
            ' definition with a negative ColumnWidth takes whatever width is left. Shared, so it
            ' reads no instance state.
            Dim intTotalWidth As Double
            Dim intCount As Integer
            Dim intRemainColumn As Integer
            Dim intColumnWidth() As Integer
            Dim intColumnIndex As Integer
            Dim intFillWidth As Integer

            ' 22 pixels are held back from the control width before the fill column is sized.
            ' Example: a 422-wide list gives 400; visible widths 100 and 50 plus one negative
            ' column leave 250 for that column.
            intTotalWidth = lstListView.Size.Width - 22

            intFillWidth = 0
            ' -1 means no fill column. If several visible definitions are negative, the last one
            ' wins and the earlier ones stay at width 0.
            intRemainColumn = -1

            With lstListView
                If .Columns.Count > 0 Then
                    ' One slot per ListView column; slots past the number of visible definitions
                    ' stay 0, so those columns are collapsed.
                    ReDim intColumnWidth(.Columns.Count - 1)
                    ' Counts only visible definitions, so hidden definitions do not take a
                    ' ListView column.
                    intColumnIndex = 0
                    For intCount = 0 To objListColumnCollection.Count - 1
                        With objListColumnCollection(intCount)
                            If .ColumnVisible Then
                                If .ColumnWidth < 0 Then
                                    intRemainColumn = intColumnIndex
                                Else
                                    intColumnWidth(intColumnIndex) = .ColumnWidth
                                    intFillWidth = intFillWidth + .ColumnWidth
                                End If
                                intColumnIndex = intColumnIndex + 1
                            End If
                        End With
                    Next

                    If intRemainColumn <> -1 Then
                        intColumnWidth(intRemainColumn) = CInt(intTotalWidth) - intFillWidth
                        ' The fill width never drops below the value of
                        ' TreeItem_AuthLdapServerSetting. The same floor applies when the fixed
                        ' widths exceed the available width and the leftover is negative.
                        If intColumnWidth(intRemainColumn) <= TreeItem_AuthLdapServerSetting Then
                            intColumnWidth(intRemainColumn) = TreeItem_AuthLdapServerSetting
                        End If
                    End If

                    ' Every ListView column is written, including the zero-width ones.
                    For iloop = 0 To UBound(intColumnWidth)
                        .Columns(iloop).Width = intColumnWidth(iloop)
                    Next
                    Erase intColumnWidth
                End If
            End With
        End Sub

        Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            ' Public entry point that delegates to the private GetColumn.
            Return GetColumn(iPos, objListColumnCollection)
        End Function

        Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            With objListColumnCollection
                ' The result is the position in the collection, not among visible columns, of the
                ' first visible definition whose ItemNo equals iPos. It is -1 when none matches or
                ' the collection is empty.
                GetColumn = -1
                For iloop = 0 To .Count - 1
                    If .Item(iloop).ColumnVisible Then
                        If .Item(iloop).ItemNo = iPos Then
                            GetColumn = iloop
                            Exit For
                        End If
                    End If
                Next
            End With
        End Function

        Private Sub ClearUpdateCounter()
            ' The loop bound comes from myIsErrorNode alone, so myIsEditedNode must be at least as
            ' long.
            For iloop = 0 To UBound(myIsErrorNode)
                myIsErrorNode(iloop) = False
                myIsEditedNode(iloop) = False
            Next
        End Sub

        Public Sub UpdateTree(ByVal objDevice As DataObjectV62.CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False, Optional ByVal blnUpdateUserBoxList As Boolean = False)

            ' Either UpdateAdminTree sets it through its ByRef parameter, or it is forced to
            ' Registered when the branch is not loaded, so it holds a value before the
            ' IsAdminSetting checks read it.
            Dim enmAdminFunctionEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag

            ' Both flag arrays are reset before any branch is rebuilt.
            ClearUpdateCounter()

            UpdateAuthTree(objDevice)

            '2008.01.21
            UpdateAddressTree(objDevice)
            ' A view is refreshed only if it has been created; slot 7 is cast to the address
            ' information view.
            If Not myAbstractMfpView(7) Is Nothing Then
                CType(myAbstractMfpView(7), AddressSetting.MfpAddressInfo).DispData()
            End If


            ' 2008.03.31

            If blnUpdateTrackList Then

                ' Slot 5, cast to the track setting view, is refreshed only when the caller asks
                ' for the track list.
                If Not myAbstractMfpView(5) Is Nothing Then
                    CType(myAbstractMfpView(5), AuthSetting.MfpTrackSetting).DispListView()
                End If

            End If

            If blnUpdateUserList Then

                ' 2008.02.28
                If Not myAbstractMfpView(6) Is Nothing Then
                    ' Slot 6, cast to the user setting view, is refreshed only when the caller
                    ' asks for the user list.
                    CType(myAbstractMfpView(6), AuthSetting.MfpUserSetting).DispListView()
                End If

            End If

            If blnUpdateUserBoxList Then

                ' The box list view is refreshed only when requested and only if it exists.
                If Not myAbstractMfpView(TreeItem_BoxList) Is Nothing Then
                    CType(myAbstractMfpView(TreeItem_BoxList), BoxInfo.MfpBoxList).DispListView()
                End If

            End If

            ' The administration branch is rebuilt only when the UserMountControl entry of the
            ' load configuration has DoLoad set.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.UserMountControl).DoLoad = True Then
                UpdateAdminTree(enmAdminFunctionEditFlag, objDevice)

            Else
                enmAdminFunctionEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

            End If

            ' The menu state is refreshed after the trees are updated and before the write button
            ' is decided.
            myFDeviceView.SetMenuEnabled()

            '2008.01.21
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminFunctionEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminFunctionEditFlag)


            ' Any error disables writing even if other branches are edited; writing is enabled
            ' only with at least one edit and no error. Example: address edited but authentication
            ' in error gives a disabled button.
            If IsAuthSettingError() = True OrElse IsAddressSettingError() = True OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)

            ElseIf IsAuthSettingEdited() = True OrElse IsAddressSettingEdited() = True OrElse myAdminSettingEdited Then
                SetEnabledWriteButton(True)

            Else
                SetEnabledWriteButton(False)
            End If

        End Sub

        Public Sub UpdateTree_Admin(ByVal objDevice As DataObjectV62.CDevice)

            Dim enmAdminFunctionEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag

            ' Only the administration branch is rebuilt here. The authentication and address
            ' results come from the IsAuthSetting and IsAddressSetting checks without their trees
            ' being rebuilt.
            ClearUpdateCounter()

            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.UserMountControl).DoLoad Then
                UpdateAdminTree(enmAdminFunctionEditFlag, objDevice)
            Else
                enmAdminFunctionEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            End If

            myFDeviceView.SetMenuEnabled()

            '2008.01.21
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminFunctionEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminFunctionEditFlag)

            ' Same decision as in UpdateTree, so an authentication or address error still blocks
            ' writing.
            If IsAuthSettingError() = True OrElse IsAddressSettingError() = True OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)

            ElseIf IsAuthSettingEdited() = True OrElse IsAddressSettingEdited() = True OrElse myAdminSettingEdited Then
                SetEnabledWriteButton(True)

            Else
                SetEnabledWriteButton(False)
            End If

        End Sub

        Private Sub UpdateAdminTree(ByRef enmParentEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV62.CDevice)

            ' One flag per entry of FunctionValueArray, filled by UpdateAdminNode. The same index
            ' addresses FunctionNodeArray and the node whose text SetNodeText changes.
            Dim enmNodeEditFlag(UBound(FunctionValueArray)) As DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            Dim tsnNode As System.Windows.Forms.TreeNode
            Dim intParent As Integer


            UpdateAdminNode(enmNodeEditFlag, objDevice)

            ' Each flagged node walks its own whole chain of ancestors, so the roll-up result does
            ' not depend on the order of FunctionValueArray.
            For iloop = 0 To UBound(FunctionValueArray)

                ' NotRegistered nodes, and entries with no tree node, add nothing to their
                ' ancestors.
                If enmNodeEditFlag(iloop) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered _
                    OrElse FunctionNodeArray(iloop) Is Nothing Then

                    Continue For
                End If
                tsnNode = FunctionNodeArray(iloop).Parent


                While Not (tsnNode Is Nothing)
                    ' Ancestors are mapped to flag slots through their Tag. A result of -1 means
                    ' the ancestor has no slot; it is passed over and the walk continues upward.
                    intParent = NodeToIndex(CType(tsnNode.Tag, CPelmeDorTypes.FunctionTreeNodeType))

                    If intParent <> -1 Then

                        ' OnError outranks Edited, and Edited outranks Nothing. A parent that is
                        ' already OnError, or that is NotRegistered, is never changed by its
                        ' children.
                        Select Case enmNodeEditFlag(intParent)
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

                                Select Case enmNodeEditFlag(iloop)
                                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                                        enmNodeEditFlag(intParent) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError

                                End Select

                            ' Example: an OnError child under a Registered parent and a Modified
                            ' grandparent turns both into OnError. A Modified child would turn
                            ' only the parent into Modified and leave the grandparent as it is.
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                                Select Case enmNodeEditFlag(iloop)
                                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                                        enmNodeEditFlag(intParent) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                                        enmNodeEditFlag(intParent) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

                                End Select

                        End Select

                    End If

                    tsnNode = tsnNode.Parent

                End While

            Next

            ' This second pass runs after every roll-up, so each node's text reflects its
            ' descendants as well as itself.
            For iloop = 0 To UBound(FunctionValueArray)

                Select Case enmNodeEditFlag(iloop)
                    ' NotRegistered nodes keep their current text.
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        SetNodeText(CParameterInfo.NodeType.Normal, iloop)
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        SetNodeText(CParameterInfo.NodeType.Edited, iloop)
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                        SetNodeText(CParameterInfo.NodeType.OnError, iloop)
                End Select

            Next

            ' The rolled-up flag of the administration root goes back to the caller. This line
            ' reads FunctionNodeArray(TreeItem_AdminSetting).Tag, so that node must be present.
            enmParentEditFlag = enmNodeEditFlag(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CPelmeDorTypes.FunctionTreeNodeType)))

            ' 2008.12.16

            If Not myAbstractMfpView(TreeItem_PowerManageRoot) Is Nothing Then
                ' The power management, IPv4 filter and IPv6 filter views review their sub-items
                ' only if they were created, and only after the node texts are set.
                CType(myAbstractMfpView(TreeItem_PowerManageRoot), AdminSetting.MfpPawerManageInfo).ReviewSubItem()
            End If

            ' 2008.10.20

            If Not myAbstractMfpView(TreeItem_IpFilterRoot) Is Nothing Then
                CType(myAbstractMfpView(TreeItem_IpFilterRoot), AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
            End If


            If Not myAbstractMfpView(TreeItem_Ipv6FilterRoot) Is Nothing Then
                CType(myAbstractMfpView(TreeItem_Ipv6FilterRoot), AdminSetting.Network.MfpIPv6FilteringInfo).ReviewSubItem()
            End If

        End Sub

    End Class

End Namespace
