' Turns device setting values into display strings and keeps the settings tree's edited/error
' marks and the write button in step with the device data. The formatting functions map raw values
' (limits, on/off flags, attribute and type keywords) to message fields of the class, and the
' read-only properties hand those fields out unchanged. ChangeListViewSize and GetColumn translate
' between column definitions and ListView columns, where only visible definitions take up a
' column. UpdateTree and UpdateTree_Admin clear the node flags, rebuild sub-trees and ask the open
' views to redraw. They then enable the write button only when nothing is in error and something
' is edited. UpdateAdminTree pushes each admin node's state up through its ancestors before it
' paints the node texts.
Imports System.Text
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl

Namespace GUI

    ''' <summary>
    ''' パラメータ情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CParameterInfo

#Region "インスタンス変数"



#End Region

#Region "定数"


#End Region

#Region "プロパティ"

#End Region

#Region "str"

#End Region

#Region "メソッド（パブリック）"

        ''' <summary>
        ''' 枚数管理の設定値
        ''' </summary>
        ''' <param name="objTotalPrint"></param>
        ''' <param name="objColorPrint"></param>
        ''' <param name="objBwPrint"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, ByVal objColorPrint As CColorPrint, ByVal objBwPrint As CBwPrint) As String
            ' The total limit takes precedence: when it is on, the color and black-and-white
            ' limits are not shown at all. Example: total on with Limit 1000 gives
            ' "<myTotalLimit>:1000" even if the other two are also on.
            Dim strSetting As New StringBuilder
            If objTotalPrint.IsLimitOn Then
                strSetting.Append(myTotalLimit)
                strSetting.Append(":")
                strSetting.Append(objTotalPrint.Limit.ToString())
            Else
                ' With the total limit off, the color and black-and-white parts are joined with ",
                ' ". Example: color on with 200 and bw on with 300 gives "<myColorLimit>:200,
                ' <myBwLimit>:300". Only bw on with 300 gives "<myBwLimit>:300". None on gives an
                ' empty string.
                If objColorPrint.IsLimitOn Then
                    strSetting.Append(myColorLimit)
                    strSetting.Append(":")
                    strSetting.Append(objColorPrint.Limit.ToString())
                End If
                If objBwPrint.IsLimitOn Then
                    ' The separator is added only when the color part was already written, so a
                    ' lone black-and-white limit has no leading comma.
                    If strSetting.ToString() <> "" Then
                        strSetting.Append(", ")
                    End If
                    strSetting.Append(myBwLimit)
                    strSetting.Append(":")
                    strSetting.Append(objBwPrint.Limit.ToString())
                End If
            End If
            Return strSetting.ToString()
        End Function

        ''' <summary>
        ''' カウンターと制限の表示
        ''' </summary>
        ''' <param name="blnLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounterLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String) As String
            ' The result is the counter, then " / ", then either the limit text or
            ' myNoLimitSetting. Example: counter "120" with the limit on and "500" gives "120 /
            ' 500"; with the limit off it gives "120 / " followed by myNoLimitSetting. Both
            ' strings are used as given, not parsed.
            Dim strSetting As New StringBuilder

            strSetting.Append(strCounter)
            strSetting.Append(" / ")
            If blnLimitOn Then
                strSetting.Append(strLimit)
            Else
                strSetting.Append(myNoLimitSetting)
            End If

            Return strSetting.ToString()
        End Function

        ''' <summary>
        ''' 制限の表示
        ''' </summary>
        ''' <param name="blnLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxLimit(ByVal blnLimitOn As Boolean, ByVal strLimit As String) As String
            Dim strSetting As New StringBuilder

            ' Same choice as GetCounterLimit without the counter part: the limit text when the
            ' limit is on, otherwise myNoLimitSetting.
            If blnLimitOn Then
                strSetting.Append(strLimit)
            Else
                strSetting.Append(myNoLimitSetting)
            End If

            Return strSetting.ToString()
        End Function

        ''' <summary>
        ''' 未設定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNoSettingMessage() As String
            Return myNoSetting
        End Function

        Public Function GetStartRunningMessage() As String
            Return myStartRunning
        End Function

        ''' <summary>
        ''' 2Way機能の設定が有効の場合に表示する文字列
        ''' </summary>
        ''' <param name="blnFunctionEnabled"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetFunctionEnabled(ByVal blnFunctionEnabled As Boolean) As String
            ' The disabled state is shown as a literal dash rather than a message field, the same
            ' dash the other function-state formatters here return.
            If blnFunctionEnabled Then
                Return myFunctionEnabled '有効
            Else
                Return "-" '無効
            End If
        End Function

        ''' <summary>
        ''' 3Way機能の設定が有効の場合に表示する文字列
        ''' </summary>
        ''' <param name="strFunctionEnabled"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetFunctionEnabled3way(ByVal strFunctionEnabled As String) As String
            ' Null or empty input is treated as off and shows a dash.
            If String.IsNullOrEmpty(strFunctionEnabled) Then
                Return "-"
            Else
                Dim _blnFunctionEnabled As Boolean
                ' Boolean.TryParse accepts "True" and "False" in any letter case, so boolean
                ' strings are decided here before the keyword checks below.
                If Boolean.TryParse(strFunctionEnabled, _blnFunctionEnabled) Then
                    If _blnFunctionEnabled Then
                        Return myFunctionEnabled
                    Else
                        Return "-"
                    End If
                ElseIf strFunctionEnabled.ToUpper().Equals("On".ToUpper()) Then
                    Return myFunctionEnabled
                ElseIf strFunctionEnabled.ToUpper.Equals("All".ToUpper) Then
                    Return myFunctionEnabled
                ElseIf strFunctionEnabled.ToUpper.Equals("BlackOnly".ToUpper) Then
                    Return myFunctionBlackOnly
                ElseIf strFunctionEnabled.ToUpper.Equals("Off".ToUpper) Then
                    Return "-"
                Else
                    Return "-"
                End If
            End If
        End Function

        ''' <summary>
        ''' Unlike GetFunctionEnabled3way, matching here is exact and case-sensitive, with no
        ''' boolean parsing, so "on" or "True" give a dash. VB string comparison treats Nothing as
        ''' an empty string, so Nothing also gives a dash.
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
        ''' ボックス属性
        ''' </summary>
        ''' <param name="strAttribute">属性</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxAttribute(ByVal strAttribute As String) As String
            ' Maps the raw box attribute keyword to its display message. Any value not listed,
            ' including Nothing or an empty string, gives an empty string rather than a dash.
            Select Case strAttribute
                Case "Public" : Return myBoxAttributePublic
                Case "Private" : Return myBoxAttributePrivate
                Case "PrivateAndPublic" : Return myBoxAttributePrivateAndPublic
                Case "AllAttribute" : Return myBoxAttributeAllAttribute
                Case "Group" : Return myBoxAttributeGroup
                Case "GroupAndPublic" : Return myBoxAttributeGroupAndPublic
                Case "GroupAndPrivate" : Return myBoxAttributeGroupAndPrivate
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' パケットフィルター
        ''' </summary>
        ''' <param name="strAttribute">パケットフィルター設定値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPacketAttribute(ByVal strAttribute As String) As String
            ' Same mapping pattern for packet filter values: "Allow" maps to the Permit message,
            ' and "Enabled"/"Disabled" map to the Enable/Disable messages. Unknown values give an
            ' empty string.
            Select Case strAttribute
                Case "Allow" : Return myPacketAttributePermit
                Case "Deny" : Return myPacketAttributeDeny
                Case "Enabled" : Return myPacketAttributeEnable
                Case "Disabled" : Return myPacketAttributeDisable
                Case "Receive" : Return myPacketAttributeReceive
                Case "Send" : Return myPacketAttributeSend
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' ボックス種別
        ''' </summary>
        ''' <param name="strBoxType">ボックス種別設定値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxType(ByVal strBoxType As String) As String
            ' Box types not listed, including Nothing, return an empty string.
            Select Case strBoxType
                Case "User" : Return myBoxTypeUser
                Case "Relay" : Return myBoxTypeRelay
                Case "BulletinBoard" : Return myBoxTypeBulletinBoard
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' ON設定表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncON() As String
            Get
                Return myFunctionOn
            End Get
        End Property

        ''' <summary>
        ''' OFF設定表示
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncOFF() As String
            Get
                Return myFunctionOff
            End Get
        End Property

        ''' <summary>
        ''' Like every property from here to the end of the region, it returns its message field as
        ''' stored, with no formatting or conversion.
        ''' </summary>
        Public ReadOnly Property MsgFuncAUTO() As String
            Get
                Return myFunctionAuto
            End Get
        End Property

        ''' <summary>
        ''' 未取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncNoSetting() As String
            Get
                Return myFunctionNoSetting
            End Get
        End Property

        ''' <summary>
        ''' 設定されている
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MsgFuncSetting() As String
            Get
                Return myFunctionSetting
            End Get
        End Property


        ''' <summary>
        ''' Enabledを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property EnabledMessage() As String
            Get
                Return myEnabledMessage
            End Get
        End Property

        ''' <summary>
        ''' Disabledを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DisabledMessage() As String
            Get
                Return myDisabledMessage
            End Get
        End Property

        ''' <summary>
        ''' Onを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property OnMessage() As String
            Get
                Return myOnMessage
            End Get
        End Property

        ''' <summary>
        ''' Offを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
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
        ''' Because this is the class's Default property, an instance can be indexed directly:
        ''' objInfo("x") returns myStop.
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
        ''' ListViewの幅をカラムに合わせて調整する
        ''' ユーザー列挙にて使用する
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstListView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ChangeListViewSize(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstListView As ListView)
            Dim dblWidth As Double
            Dim intColumnWidth As Integer
            Dim intResizeColumn As Integer
            Dim arrColumnWidth() As Integer
            Dim intColumnVisible As Integer
            Dim intIndex As Integer

            ' The space available to the columns is the ListView's outer width less a fixed 22.
            ' The stretch column takes whatever the fixed-width columns leave of it.
            dblWidth = lstListView.Size.Width - 22

            intColumnWidth = 0
            intResizeColumn = -1

            With lstListView
                ' With no ListView columns nothing is resized, so an empty ListView is left as it
                ' is.
                If .Columns.Count > 0 Then

                    ' There is one slot per ListView column. Slots that are never filled stay 0,
                    ' so ListView columns beyond the visible definitions get width 0.
                    ReDim arrColumnWidth(.Columns.Count - 1)

                    intColumnVisible = 0
                    ' Visible definitions are matched to ListView columns by order, skipping
                    ' hidden ones, the same counting GetColumn uses. A negative ColumnWidth marks
                    ' the column that stretches. If several visible definitions are negative, only
                    ' the last one is stretched and the others keep width 0.
                    For intIndex = 0 To objListColumnCollection.Count - 1
                        With objListColumnCollection.Item(intIndex)
                            If .ColumnVisible Then
                                If .ColumnWidth < 0 Then
                                    intResizeColumn = intColumnVisible
                                Else
                                    arrColumnWidth(intColumnVisible) = .ColumnWidth
                                    intColumnWidth += .ColumnWidth
                                End If
                                intColumnVisible += 1
                            End If
                        End With
                    Next

                    ' Example: a ListView width of 522 gives 500 available; fixed visible widths
                    ' of 100 and 150 leave 250 for the stretch column. If the remainder is at or
                    ' below the value of TreeItem_AuthLdapServerSetting, that value is used
                    ' instead, so the column never goes below it.
                    If intResizeColumn <> -1 Then
                        arrColumnWidth(intResizeColumn) = CInt(dblWidth) - intColumnWidth
                        If arrColumnWidth(intResizeColumn) <= TreeItem_AuthLdapServerSetting Then
                            arrColumnWidth(intResizeColumn) = TreeItem_AuthLdapServerSetting
                        End If
                    End If

                    ' Every ListView column is written, including ones that no visible definition
                    ' reached.
                    For intIndex = 0 To UBound(arrColumnWidth)
                        .Columns.Item(intIndex).Width = arrColumnWidth(intIndex)
                    Next

                    Erase arrColumnWidth

                End If
            End With
        End Sub

        ''' <summary>
        ''' ListView.Columnから定義体の列を取得(公開用）
        ''' </summary>
        ''' <param name="iPos">見つかる列番号</param>
        ''' <param name="objListColumnCollection">カラム定義体コレクション</param>
        ''' <returns>定義体の列番号</returns>
        ''' <remarks>検出失敗の場合、-1</remarks>
        Public Function GetFindColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
            ' Public entry to GetColumn. Example: definitions A (visible, ItemNo 3), B (hidden,
            ' ItemNo 4) and C (visible, ItemNo 5). iPos 5 returns 1, and iPos 4 returns -1 because
            ' B is hidden.
            Return GetColumn(iPos, objListColumnCollection)
        End Function

        ''' <summary>
        ''' ListView.Columnから定義体の列を取得
        ''' </summary>
        ''' <param name="iPos">見つかる列番号</param>
        ''' <param name="objListColumnCollection">カラム定義体コレクション</param>
        ''' <returns>定義体の列番号</returns>
        ''' <remarks>検出失敗の場合、-1</remarks>
        Private Function GetColumn(ByVal iPos As Integer, ByVal objListColumnCollection As CListView.CListColumnCollection) As Integer
            Dim intIndex As Integer
            ' The result stays -1 when no visible definition has the requested ItemNo, which
            ' includes an empty collection.
            Dim intFind As Integer = -1
            Dim intVisible As Integer = 0
            For intIndex = 0 To objListColumnCollection.Count - 1
                ' Hidden definitions never match and are not counted. The result is the
                ' ListView column position among the visible definitions. The first match wins.
                If objListColumnCollection.Item(intIndex).ColumnVisible = True Then
                    If objListColumnCollection.Item(intIndex).ItemNo = iPos Then
                        intFind = intVisible
                        Exit For
                    End If
                    intVisible += 1
                End If
            Next
            Return intFind
        End Function

        ''' <summary>
        ''' エラー・編集済みであることを表すフラグの配列初期化
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ClearUpdateCounter()
            Dim intIndex As Integer

            ' The bound is taken from myIsErrorNode and also used for myIsEditedNode, so both
            ' arrays must be at least that long.
            For intIndex = 0 To UBound(myIsErrorNode)
                myIsErrorNode(intIndex) = False
                myIsEditedNode(intIndex) = False
            Next
        End Sub

#End Region

        ''' <summary>
        ''' 機能-MFP認証ＬＤＡＰ-Ldap階層を更新します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub updateMfpAuthLdapCardInformationWriteSetting()
            ' An empty view slot is skipped. The call is late-bound through CObj, so Refrash is
            ' looked up at run time on whatever view object is stored in the slot.
            If myAbstractMfpView(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting) Is Nothing = False Then
                CObj(myAbstractMfpView(CParameterInfo.TreeItem_AuthLdapCardInformationWriteSetting)).Refrash()
            End If
        End Sub

        ''' <summary>
        ''' ツリー再表示
        ''' </summary>
        ''' <param name="objDevice">デバイス管理情報</param>
        ''' <remarks></remarks>
        Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False, Optional ByVal blnUpdateUserBoxList As Boolean = False)
            ' Stays at the enum's default until UpdateAdminTree sets it through ByRef, or the Else
            ' branch below assigns Registered.
            Dim enmEditParent As Device.Common.CEnumDefine.EEditFlag

            ' Node flags are reset before the sub-tree updates, so this pass starts with no error
            ' or edited marks.
            Call ClearUpdateCounter()

            Call UpdateAuthTree(objDevice)
            Call UpdateAuthTreeVLAN(objDevice)
            Call UpdateAddressTreeVLAN(objDevice)
            Call UpdateAddressTree(objDevice)

            'アドレス情報
            If myAbstractMfpView(7) Is Nothing = False Then
                CObj(myAbstractMfpView(7)).DispData()
            End If

            ' The track and user list views are redrawn only when asked. The address views at
            ' index 7 and TreeItem_AddressInfoVLAN are redrawn on every call.
            If blnUpdateTrackList = True Then
                'トラック設定
                If myAbstractMfpView(5) Is Nothing = False Then
                    CObj(myAbstractMfpView(5)).DispListView()
                End If
            End If
            If blnUpdateUserList = True Then
                'ユーザー設定
                If myAbstractMfpView(6) Is Nothing = False Then
                    CObj(myAbstractMfpView(6)).DispListView()
                End If
            End If

            If myAbstractMfpView(CParameterInfo.TreeItem_AddressInfoVLAN) Is Nothing = False Then
                CObj(myAbstractMfpView(CParameterInfo.TreeItem_AddressInfoVLAN)).DispData()
            End If
            ' The VLAN user list follows the same blnUpdateUserList switch as the user list above.
            If blnUpdateUserList = True Then
                If myAbstractMfpView(CParameterInfo.TreeItem_UserSettingVLAN) Is Nothing = False Then
                    CObj(myAbstractMfpView(CParameterInfo.TreeItem_UserSettingVLAN)).DispListView()
                End If
            End If

            If blnUpdateUserBoxList = True Then
                If myAbstractMfpView(CParameterInfo.TreeItem_BoxList) IsNot Nothing Then
                    ' Unlike the other views, this one is cast to MfpBoxList rather than called
                    ' late-bound, so a different object type in that slot throws
                    ' InvalidCastException.
                    CType(myAbstractMfpView(CParameterInfo.TreeItem_BoxList), MdiChild.BoxInfo.MfpBoxList).DispListView()
                End If
            End If

            ' Admin settings are rebuilt only when the device configuration marks that function
            ' for loading. Otherwise the admin parent state handed to the checks below is
            ' Registered.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.MfpAdminSetting).DoLoad = True Then
                Call UpdateAdminTree(enmEditParent, objDevice)
            Else
                enmEditParent = Device.Common.CEnumDefine.EEditFlag.Registered
            End If

            myFDeviceView.SetMenuEnabled()

            ' The admin results are stored in fields, so they remain available after this call
            ' returns.
            myAdminSettingEdited = IsAdminSettingEdited(enmEditParent)
            myAdminSettingOnError = IsAdminSettingError(enmEditParent)

            ' Errors win over edits: any error in the auth, address or admin areas, or in the VLAN
            ' auth and address areas, disables the write button. Only when no area is in error
            ' does a single edited area enable it. Example: auth edited and address in error
            ' leaves the button disabled.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError OrElse IsAuthSettingVLANError() OrElse IsAddressSettingVLANError() Then
                Call SetEnabledWriteButton(False)
            Else
                If IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited OrElse IsAuthSettingVLANEdited() OrElse IsAddressSettingVLANEdited() Then
                    Call SetEnabledWriteButton(True)
                Else
                    Call SetEnabledWriteButton(False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' 管理者設定ツリー再表示
        ''' </summary>
        ''' <param name="objDevice">デバイス管理情報</param>
        ''' <remarks></remarks>
        Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)
            ' Stays at the enum's default until UpdateAdminTree sets it through ByRef, or the Else
            ' branch assigns Registered.
            Dim enmEditParent As Device.Common.CEnumDefine.EEditFlag

            ' All node flags are cleared here, even though only the admin tree is rebuilt in this
            ' method.
            Call ClearUpdateCounter()

            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.MfpAdminSetting).DoLoad = True Then
                Call UpdateAdminTree(enmEditParent, objDevice)
            Else
                enmEditParent = Device.Common.CEnumDefine.EEditFlag.Registered
            End If

            myFDeviceView.SetMenuEnabled()

            myAdminSettingEdited = IsAdminSettingEdited(enmEditParent)
            myAdminSettingOnError = IsAdminSettingError(enmEditParent)

            ' Same button rule as UpdateTree, but the VLAN auth and address checks are left out.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                Call SetEnabledWriteButton(False)
            Else
                If IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                    Call SetEnabledWriteButton(True)
                Else
                    Call SetEnabledWriteButton(False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' 管理者設定階層を更新します
        ''' </summary>
        ''' <param name="enmParentEditFlag">親ノードの状態</param>
        ''' <param name="objDevice">デバイス管理情報</param>
        ''' <remarks></remarks>
        Private Sub UpdateAdminTree(ByRef enmParentEditFlag As Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As CDevice)
            Dim enmEditFlag() As Device.Common.CEnumDefine.EEditFlag
            Dim intIndex As Integer
            Dim intCheckIndex As Integer
            ' enmEditFlag is indexed like FunctionValueArray and FunctionNodeArray: slot i holds
            ' the state of node FunctionNodeArray(i), first as UpdateAdminNode sets it and then as
            ' raised by its descendants.
            Dim ptrNode As TreeNode

            'インデックスの数と同じ数だけ確保する
            ReDim enmEditFlag(UBound(FunctionValueArray))
            '各ノードの状態取得
            UpdateAdminNode(enmEditFlag, objDevice)
            '全てのノードを再チェック
            For intIndex = 0 To UBound(FunctionValueArray)
                '設定されていない機能は無視
                If enmEditFlag(intIndex) = Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    ' NotRegistered nodes, and slots that have no tree node, take no part as
                    ' children in the upward propagation.
                    Continue For
                End If
                If FunctionNodeArray(intIndex) Is Nothing Then
                    Continue For
                End If
                '各親ノードに対して(nullになるまで)
                ptrNode = FunctionNodeArray(intIndex).Parent
                ' Walks every ancestor up to the root, so a child's state reaches its grandparents
                ' directly rather than through its parent's own turn in the loop. The final states
                ' therefore do not depend on the order of the indexes.
                While ptrNode Is Nothing = False
                    '対応するTag(具体的にはFunctionNodeArrayのインデックス)を取得
                    intCheckIndex = NodeToIndex(CType(ptrNode.Tag, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType))
                    ' An ancestor whose Tag has no index is passed over, but the walk continues
                    ' above it. A NotRegistered ancestor is also left unchanged, because no Case
                    ' below handles it.
                    If intCheckIndex <> -1 Then
                        '取得したTagが-1(=見つからなかった)でなければ、対応する配列添字に指定された状態を格納
                        'ただし、その添字の状態がエラー(OnError)ならば状態の更新は行わない
                        Select Case enmEditFlag(intCheckIndex)
                            ' Rules for each ancestor: OnError is final, Edited can only turn into
                            ' OnError, and Registered takes Edited or OnError from the child. A
                            ' Registered child changes nothing. Example: an Edited leaf under two
                            ' Registered ancestors makes both Edited; a later OnError leaf under
                            ' the same parent then turns both parent and grandparent OnError.
                            Case Device.Common.CEnumDefine.EEditFlag.OnError
                                '何もしない
                            Case Device.Common.CEnumDefine.EEditFlag.Edited
                                If enmEditFlag(intIndex) = Device.Common.CEnumDefine.EEditFlag.OnError Then
                                    '子ノードがエラー(=OnError)なら、親ノードもエラーとする(上書きOK)
                                    enmEditFlag(intCheckIndex) = Device.Common.CEnumDefine.EEditFlag.OnError
                                End If
                            Case Device.Common.CEnumDefine.EEditFlag.Registered
                                'まだ、設定されていない場合(=Normal)は子ノードの状態を引き継ぐ
                                Select Case enmEditFlag(intIndex)
                                    Case Device.Common.CEnumDefine.EEditFlag.Edited
                                        enmEditFlag(intCheckIndex) = Device.Common.CEnumDefine.EEditFlag.Edited
                                    Case Device.Common.CEnumDefine.EEditFlag.OnError
                                        enmEditFlag(intCheckIndex) = Device.Common.CEnumDefine.EEditFlag.OnError    '上書きOK
                                End Select

                        End Select
                    End If
                    ptrNode = ptrNode.Parent
                End While
            Next

            '最後に制約違反があれば通知
            For intIndex = 0 To UBound(FunctionValueArray)
                'Disableの場合は、処理を終了
                If enmEditFlag(intIndex) = Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    Continue For
                End If

                ' Each slot that is not NotRegistered gets the node text for its final state.
                ' NotRegistered slots are not touched here, so they keep their current text.
                Select Case enmEditFlag(intIndex)
                    Case Device.Common.CEnumDefine.EEditFlag.Registered
                        SetNodeText(CParameterInfo.NodeType.Normal, intIndex)
                    Case Device.Common.CEnumDefine.EEditFlag.Edited
                        SetNodeText(CParameterInfo.NodeType.Edited, intIndex)
                    Case Device.Common.CEnumDefine.EEditFlag.OnError
                        SetNodeText(CParameterInfo.NodeType.OnError, intIndex)

                End Select
            Next

            '親ノードの制約違反を通知
            enmParentEditFlag = enmEditFlag(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType)))

            '管理者設定モジュールの階層更新
            If myAbstractMfpView(CParameterInfo.TreeItem_PowerManageRoot) Is Nothing = False Then
                ' At this point the admin root's final state has already gone back to the caller
                ' through ByRef. Each admin sub-view is then asked to review its sub-items through
                ' a late-bound call, and empty view slots are skipped.
                CObj(myAbstractMfpView(CParameterInfo.TreeItem_PowerManageRoot)).ReviewSubItem()
            End If
            If myAbstractMfpView(CParameterInfo.TreeItem_IpFilterRoot) IsNot Nothing Then
                CObj(myAbstractMfpView(CParameterInfo.TreeItem_IpFilterRoot)).ReviewSubItem()
            End If
            If myAbstractMfpView(CParameterInfo.TreeItem_Ipv6FilterRoot) IsNot Nothing Then
                CObj(myAbstractMfpView(CParameterInfo.TreeItem_Ipv6FilterRoot)).ReviewSubItem()
            End If
        End Sub

    End Class

End Namespace
