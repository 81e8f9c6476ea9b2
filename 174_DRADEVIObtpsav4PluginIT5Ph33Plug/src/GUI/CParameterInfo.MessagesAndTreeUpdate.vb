' Serves the class's message texts through read-only properties and keeps the device tree, its
' open views and the write button in step with the loaded device. UpdateTree and UpdateTree_Admin
' both follow the same order: clear the per-node error and edit flags, refresh the affected
' subtrees and views, and get the admin edit state from UpdateAdminTree. They then enable writing
' only when some area is edited and none is in error. UpdateAdminTree raises each ancestor node to
' the worst state of its descendants before painting node text. ChangeListViewSize and GetColumn
' map the visible entries of a column collection onto ListView column positions.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.ObjectDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AddressSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.FileObject
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main


Namespace GUI

    ''' <summary>
    ''' 情報アクセス用外部インターフェース
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Each property below returns its backing field unchanged; none of them builds or formats
        ''' text.
        ''' </summary>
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
        ''' Being the Default property, this text can be read by indexing an instance directly, as
        ''' in instance(value).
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

        ''' <summary>
        ''' Sizes every ListView column from the visible entries of the collection. Fixed widths are
        ''' copied, and the single free-width entry (negative ColumnWidth) gets whatever is left of
        ''' the usable width.
        ''' </summary>
        Public Shared Sub ChangeListViewSize( _
        ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                    ByVal lstListView As ListView)

            ' Double only because it holds the usable width; it is cast back to Integer before
            ' use.
            Dim intWidth As Double
            Dim objColumn As CListView.CListColumn
            Dim i As Integer
            Dim intMinWidth As Integer
            Dim intSmall As Integer

            '最初のバー(22) を考慮する
            intWidth = lstListView.Size.Width - 22

            ' intSmall sums the fixed widths, and intMinWidth stays -1 unless a free-width column
            ' is found.
            intSmall = 0
            intMinWidth = -1
            With lstListView
                ' A nonzero Count converts to True. A ListView with no columns is left untouched.
                If .Columns.Count Then
                    Dim intColumnWidth() As Integer
                    ' Sized by the ListView's column count, not by the collection. Slots that no
                    ' visible entry fills keep 0, so those columns end up with zero width.
                    ReDim intColumnWidth(.Columns.Count - 1)

                    Dim intMax As Integer

                    intMax = 0
                    For i = 0 To objListColumnCollection.Count - 1
                        objColumn = objListColumnCollection.Item(i)
                        '各行の幅を取得
                        If objColumn.ColumnVisible Then
                            ' A negative width marks the free column. If more than one is marked,
                            ' only the last is recorded and the earlier ones stay at 0.
                            If objColumn.ColumnWidth < 0 Then
                                intMinWidth = intMax
                            Else
                                intColumnWidth(intMax) = objColumn.ColumnWidth

                                '最小幅分の 幅を確保
                                intSmall += objColumn.ColumnWidth
                            End If

                            ' intMax counts visible entries only, so hidden entries leave no gap
                            ' in the packed width array.
                            intMax += 1

                        End If
                        objColumn = Nothing
                    Next

                    '自由幅があれば 調整する
                    If intMinWidth <> -1 Then
                        ' Example: a ListView 522 wide gives 500 usable. Visible widths 100, -1,
                        ' 150 make intSmall 250, so the free column gets 500 - 250 = 250.
                        intColumnWidth(intMinWidth) = CType(intWidth, Integer) - intSmall
                        ' The free column never drops below the value of
                        ' TreeItem_AuthLdapServerSetting, even when the fixed columns already use
                        ' all the width.
                        If intColumnWidth(intMinWidth) <= TreeItem_AuthLdapServerSetting Then
                            intColumnWidth(intMinWidth) = TreeItem_AuthLdapServerSetting
                        End If
                    End If

                    '全てのコラムに幅をセットする
                    For i = 0 To UBound(intColumnWidth)
                        ' Index i is the visible position, so the k-th visible collection entry
                        ' sizes the k-th ListView column.
                        .Columns.Item(i).Width = intColumnWidth(i)
                    Next
                    intColumnWidth = Nothing
                End If
            End With


        End Sub
        ''' <summary>特定コラム番号の位置を調べる
        ''' iPos 項目列
        ''' </summary>
        ''' <returns>0~  : 表示されているカラムの列番号
        '''          -1  : 無効なカラム</returns>
        ''' <remarks></remarks>
        Public Function GetFindColumn( _
                        ByVal iPos As Integer, _
                        ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection _
                        ) As Integer
            ' Public entry point; the whole search is done by GetColumn.
            Return GetColumn(iPos, objListColumnCollection)
        End Function
        ''' <summary>カラム番号の位置を調べる
        ''' iPos 項目列
        ''' このメソッド内でだけ使用する
        ''' </summary>
        ''' <returns>0~  : 表示されているカラムの列番号
        '''          -1  : 無効なカラム</returns>
        ''' <remarks></remarks>
        Private Function GetColumn( _
                        ByVal iPos As Integer, _
                        ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection) As Integer
            Dim intFind As Integer
            Dim i As Integer
            Dim intVisible As Integer

            intFind = -1
            intVisible = 0
            ' Hidden entries are skipped for matching and are not counted. The result is the
            ' position among visible columns. The first
            ' visible match wins. The result is -1 for an empty collection or when no visible
            ' entry matches.
            For i = 0 To objListColumnCollection.Count - 1
                If objListColumnCollection(i).ColumnVisible Then
                    If objListColumnCollection(i).ItemNo = iPos Then
                        intFind = intVisible
                        Exit For
                    End If
                    ' Example: entries with ItemNo 3, 5, 7 and visibility True, False, True. iPos
                    ' 7 returns 1, while iPos 5 returns -1.
                    intVisible += 1
                End If
            Next
            Return intFind
        End Function

        Private Sub ClearUpdateCounter()
            Dim intCnt As Integer
            ' Both flag arrays are cleared by the bounds of myIsErrorNode. myIsEditedNode must be
            ' at least as long.
            For intCnt = 0 To UBound(myIsErrorNode)
                myIsErrorNode(intCnt) = False
                myIsEditedNode(intCnt) = False
            Next intCnt
        End Sub

        Public Sub updateMfpAuthLdapCardInformationWriteSetting()
            ' The call to Refrash is late-bound through CObj, so it is resolved at run time on
            ' whatever object sits in that slot.
            If myAbstractMfpView(TreeItem_AuthLdapCardInformationWriteSetting) Is Nothing = False Then
                CObj(myAbstractMfpView(TreeItem_AuthLdapCardInformationWriteSetting)).Refrash() ' MfpAuthLdapCardInformationWriteSetting: out of the build
            End If
        End Sub
        ''' <summary>
        ''' 表示している機器の情報が更新されたときに、ツリービューの表示を更新します。
        ''' </summary>
        ''' <remarks>
        ''' 機器情報のアドレス帳、ユーザー、トラッキングリスト が更新された場合は
        ''' 該当するリストビューを再表示します。
        ''' </remarks>
        Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False, Optional ByVal blnUpdateUserBoxList As Boolean = False)

            Dim enmAdminEditFlag As Device.Common.CEnumDefine.EEditFlag
            ' The flags must be cleared before the subtrees are rebuilt, or states from the
            ' previous device pass would carry over.
            Call ClearUpdateCounter()

            Call UpdateAuthTree(objDevice)
            Call UpdateAddressTree(objDevice)
            ' Slot 7 is redisplayed on every call, unlike the track, user and box lists, which
            ' refresh only when their flag asks for it.
            If myAbstractMfpView(7) Is Nothing = False Then
                '更新なしでも 管理番号・検索文字列が必要なため
                Call CType(myAbstractMfpView(7), MfpAddressInfo).DispData()
            End If
            '履歴
            If blnUpdateTrackList Then
                If myAbstractMfpView(5) Is Nothing = False Then
                    Call CType(myAbstractMfpView(5), Plugin.IT5Ph33Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting).DispListView()
                End If
            End If
            'ユーザー一覧
            If blnUpdateUserList Then
                If myAbstractMfpView(6) Is Nothing = False Then
                    Call CType(myAbstractMfpView(6), Plugin.IT5Ph33Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting).DispListView()
                End If
            End If

            'ボックス情報
            If blnUpdateUserBoxList Then
                If myAbstractMfpView(TreeItem_BoxList) Is Nothing = False Then
                    Call CType(myAbstractMfpView(TreeItem_BoxList), Plugin.IT5Ph33Plugin.GUI.MdiChild.BoxInfo.MfpBoxList).DispListView()
                End If
            End If

            ' When admin settings are not loaded, the admin area counts as Registered, so it
            ' neither blocks nor enables writing on its own.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminSetting).DoLoad Then
                Call UpdateAdminTree(enmAdminEditFlag, objDevice)
            Else
                enmAdminEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            End If
            Call myFDeviceView.SetMenuEnabled()
            ' enmAdminEditFlag is only meaningful here because UpdateAdminTree fills it ByRef, or
            ' the Else branch sets it.
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
            ' An error anywhere wins over edits. The button is enabled only when some area is
            ' edited and none of the three is in error.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                '認証、MFPアドレス帳 、管理者側にエラーがあれば書き込み不可
                Call SetEnabledWriteButton(False)
            ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                Call SetEnabledWriteButton(True)
            Else
                Call SetEnabledWriteButton(False)
            End If

        End Sub

        ''' <summary>
        ''' 認証・アドレス帳の情報で更新されませんが、
        ''' 機器情報の管理者情報が更新されたときに、ツリービューの表示を更新します。
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)

            ' Same admin and button logic as UpdateTree, but the auth and address trees and the
            ' list views are not rebuilt. Their existing error and edit states still take part in
            ' the button decision.
            Dim enmAdminEditFlag As Device.Common.CEnumDefine.EEditFlag
            Call ClearUpdateCounter()

            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminSetting).DoLoad Then
                Call UpdateAdminTree(enmAdminEditFlag, objDevice)
            Else
                enmAdminEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            End If
            Call myFDeviceView.SetMenuEnabled()
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                '認証、MFPアドレス帳 、管理者側にエラーがあれば書き込み不可
                Call SetEnabledWriteButton(False)
            ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                Call SetEnabledWriteButton(True)
            Else
                Call SetEnabledWriteButton(False)
            End If

        End Sub

        '*************************************************
        ''' <summary>
        ''' 機器情報の設定で、ツリービューの管理者用のノードを表示を更新
        ''' </summary>
        ''' <param name="enmParentEditFlag">管理者設定ノードの編集状態</param>
        ''' <remarks></remarks>
        Private Sub UpdateAdminTree(ByRef enmParentEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag, ByVal objdevice As CDevice)

            Dim enmFunctionEditFlag() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            ' One flag per entry of FunctionValueArray, indexed the same way as FunctionNodeArray
            ' and as the values NodeToIndex returns.
            ReDim enmFunctionEditFlag(UBound(FunctionValueArray))
            ' UpdateAdminNode supplies each function's own state; the loops below only combine and
            ' display those states.
            Call UpdateAdminNode(enmFunctionEditFlag, objdevice)

            Dim i As Integer, intParentIndex As Integer
            Dim treeParentNode As TreeNode
            'すべての機能に対して
            For i = 0 To UBound(FunctionValueArray)
                '対象外以外で 
                If enmFunctionEditFlag(i) <> Device.Common.CEnumDefine.EEditFlag.NotEdited Then
                    '表示されている場合は
                    If Me.FunctionNodeArray(i) Is Nothing = False Then
                        '親をたどって
                        treeParentNode = FunctionNodeArray(i).Parent
                        ' Each edited node walks all the way to the root itself. Since flags only
                        ' rise, the result does not depend on the order of i.
                        While treeParentNode Is Nothing = False
                            '親のセッティング番号をもとめる
                            intParentIndex = NodeToIndex(CType(treeParentNode.Tag, CIT5Ph33PluginTypes.FunctionTreeNodeType))
                            ' Ancestors that NodeToIndex cannot map (-1) are passed over, but the
                            ' walk keeps going to their own parents.
                            If intParentIndex <> -1 Then
                                ' Severity runs Registered < Modified < OnError, and a parent is
                                ' only ever raised. A parent that is NotEdited matches no case and
                                ' stays NotEdited.
                                Select Case enmFunctionEditFlag(intParentIndex)
                                    Case Device.Common.CEnumDefine.EEditFlag.OnError
                                    ' Example: a Modified parent with an OnError child becomes
                                    ' OnError, while a Modified child leaves it Modified.
                                    Case Device.Common.CEnumDefine.EEditFlag.Modified
                                        'エラーのみ親に反映
                                        If enmFunctionEditFlag(i) = Device.Common.CEnumDefine.EEditFlag.OnError Then
                                            enmFunctionEditFlag(intParentIndex) = Device.Common.CEnumDefine.EEditFlag.OnError
                                        Else
                                        End If
                                    ' A Registered parent takes on the child's state whenever that
                                    ' state is worse. A Modified child gives a Modified parent.
                                    Case Device.Common.CEnumDefine.EEditFlag.Registered
                                        '処理が完了した場合
                                        '更新が親の自分より上ならば
                                        Select Case enmFunctionEditFlag(i)
                                            Case Device.Common.CEnumDefine.EEditFlag.OnError
                                                enmFunctionEditFlag(intParentIndex) = Device.Common.CEnumDefine.EEditFlag.OnError
                                            Case Device.Common.CEnumDefine.EEditFlag.Modified
                                                enmFunctionEditFlag(intParentIndex) = Device.Common.CEnumDefine.EEditFlag.Modified
                                        End Select
                                End Select
                            Else
                                '処理を行わないノードに到達する
                                '何もしない
                            End If
                            '次の親を検索
                            treeParentNode = treeParentNode.Parent
                        End While
                    End If
                End If

            Next i

            ' Runs only after all propagation, so each node's text shows the worst state in its
            ' subtree. NotEdited nodes keep their current text.
            For i = 0 To UBound(FunctionValueArray)
                If enmFunctionEditFlag(i) <> Device.Common.CEnumDefine.EEditFlag.NotEdited Then
                    Select Case enmFunctionEditFlag(i)
                        Case Device.Common.CEnumDefine.EEditFlag.Registered
                            Call SetNodeText(NodeType.Normal, i)
                        Case Device.Common.CEnumDefine.EEditFlag.Modified
                            Call SetNodeText(NodeType.Edited, i)
                        Case Device.Common.CEnumDefine.EEditFlag.OnError
                            Call SetNodeText(NodeType.OnError, i)
                    End Select
                End If
            Next i
            ' Reads the admin root's flag after propagation, so it sums up every admin function
            ' beneath it. FunctionNodeArray(TreeItem_AdminSetting) must exist and have a mapped
            ' Tag at this point.
            enmParentEditFlag = enmFunctionEditFlag(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CIT5Ph33PluginTypes.FunctionTreeNodeType)))

            '管理者情報の書き込み項目ごとに書き込み可能なコントロールを作成する
            If myAbstractMfpView(TreeItem_PowerManageRoot) Is Nothing = False Then
                Call CObj(myAbstractMfpView(TreeItem_PowerManageRoot)).ReviewSubItem() ' MfpPawerManageInfo: out of the build
            End If
            If myAbstractMfpView(TreeItem_IpFilterRoot) Is Nothing = False Then
                CObj(myAbstractMfpView(TreeItem_IpFilterRoot)).ReviewSubItem() ' MfpIPFilteringInfo: out of the build
            End If
            If myAbstractMfpView(TreeItem_Ipv6FilterRoot) Is Nothing = False Then
                CObj(myAbstractMfpView(TreeItem_Ipv6FilterRoot)).ReviewSubItem() ' MfpIPv6FilteringInfo: out of the build
            End If
        End Sub

    End Class
End Namespace
