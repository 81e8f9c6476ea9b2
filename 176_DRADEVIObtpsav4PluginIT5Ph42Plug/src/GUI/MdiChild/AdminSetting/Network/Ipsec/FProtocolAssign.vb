' Modal dialog for editing one IPsec protocol assignment entry: its name, its protocol type and,
' for Tcp or Udp, its source and destination ports, given either as single numbers or as From/To
' ranges. On Load, ObjectToGUI copies the entry into the controls and SetEnable works out which
' controls are usable; the combo and radio events rerun SetEnable as the user edits. OK runs
' chkIkeSetting, which writes the inputs into TcpipGeneral and validates them. Only when that
' succeeds does GUIToObject commit them to EditProtocolAssignInfo. When myIsSolrovikSDevice is
' set, range entry stays disabled and ports are stored as single numbers.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.My.Resources
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpPrintServiceSetting.pnlDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.DataControl.AdminControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant.Fixed

Namespace GUI.MdiChild.AdminSetting.Network.Ipsec
Public Class FProtocolAssign

    ''' <summary>
    ''' Supplies the message box title and the help folder path, both read in myInit.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' Created in myInit with the title from myParameterInfo; chkIkeSetting uses it to show
    ''' validation errors.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox
    ''' <summary>
    ''' The entry being edited. ObjectToGUI reads it on Load and GUIToObject writes it after a
    ''' successful OK, so it must be assigned before the form is shown.
    ''' </summary>
    Private myEditProtocolAssignInfo As DataObjectV613.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo
    ''' <summary>
    ''' True only while the combo value is "Tcp" or "Udp". Only the SelectedIndexChanged handler
    ''' sets it; ObjectToGUI, SetEnable and chkIkeSetting read it to decide whether ports apply.
    ''' </summary>
    Private myIsTcpUdp As Boolean = False
    ''' <summary>
    ''' Whole TCP/IP settings object. chkIkeSetting writes the inputs into its ProtocolAssignList
    ''' and passes it to Validater.Executes, so it must be assigned before OK is pressed.
    ''' </summary>
    Private myTcpipGeneral As DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral
    ''' <summary>
    ''' Fixed at construction; in every method below it chooses between the layout with single and
    ''' range ports and the layout with single ports only.
    ''' </summary>
    Private myIsSolrovikSDevice As Boolean

    ''' <summary>
    ''' The Solrovik flag is stored before myInit because InitControl reads it to decide whether the
    ''' range fields are set up or disabled.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _IsSolrovikSDevice As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        myIsSolrovikSDevice = _IsSolrovikSDevice
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_ParameterInfo)

    End Sub

    ''' <summary>
    ''' Must be assigned before Load, because ObjectToGUI uses it with no null check. Its Index also
    ''' picks the list slot that chkIkeSetting validates.
    ''' </summary>
    Public Property EditProtocolAssignInfo() As DataObjectV613.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo
        Get
            Return myEditProtocolAssignInfo
        End Get
        Set(ByVal value As DataObjectV613.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo)
            myEditProtocolAssignInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Only chkIkeSetting reads this, so it can be assigned at any time before OK is pressed.
    ''' </summary>
    Public Property TcpipGeneral As DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal value As DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral)
            myTcpipGeneral = value
        End Set
    End Property

#Region " 初期処理 "

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so all designer controls already exist.
    ''' myMessageBox is created here because chkIkeSetting needs it later.
    ''' </summary>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)

        ' パラメータ保持
        myParameterInfo = _ParameterInfo

        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        ' フォームのスタイル, リソース設定
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, _
                                  Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        ' Control setup comes last, after the form style, buttons and help provider are
        ' configured.
        InitControl()

    End Sub

#End Region

    ''' <summary>
    ''' On Solrovik devices the range boxes are never initialised and the range radio is disabled.
    ''' SetEnable's Solrovik branches keep them disabled.
    ''' </summary>
    Private Sub InitControl()
        '-----------------------------------
        ' コンボボックスの設定
        '-----------------------------------
        ' プロトコル
        CFormUtility.SetComboBoxItem(cmbProtocolDiscrimination, Utility.CAdmin.GetProtocolDiscrimination)      ' プロトコルタイプ
        Dim myTip As String

        ' Generic combo-box tooltip text from resources, used for the protocol combo below.
        myTip = CResource.GetResource("ToolTipDefault_ComboBox", "", "")

        ' The tooltip title is the item name built from the label text, with every colon removed.
        CTitle.DispToolTip(cmbProtocolDiscrimination, ToolTip1, CTitle.GetItemName(lblProtocolDiscrimination_Acs.Text).Replace(":", ""), myTip)

        'グループ名
        txtName.InitControl( _
            Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.Name, _
            GUI.UserComponent.PsaInputText.ControlType.[Like], lblName_Acs, lblNecessary, ToolTip1)
        'IPv4ポート番号
        txtSrcPort.InitControl( _
            Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.SrcPortFrom, _
            GUI.UserComponent.PsaInputText.ControlType.txtPortNoRange, lblSrcPort_Acs, lblNecessary, ToolTip1)

        ' The single destination box uses the DstPortFrom validation definition, the same one the
        ' range From box uses, because a single destination port is stored in DstPortFrom.
        txtDstPort.InitControl( _
            Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.DstPortFrom, _
            GUI.UserComponent.PsaInputText.ControlType.txtPortNoRange, lblDstPort_Acs, lblNecessary, ToolTip1)

        '------Kronos専用-----
        If myIsSolrovikSDevice = False Then
            'ポート指定　範囲指定
            'IPv4ポート番号From
            txtSrcPortFrom.InitControl( _
           Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.SrcPortFrom, _
           GUI.UserComponent.PsaInputText.ControlType.txtPortNoRange, lblSrcPortFrom_Acs, lblNecessary, ToolTip1)
            'IPv4ポート番号To
            txtSrcPortTo.InitControl( _
           Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.SrcPortTo, _
           GUI.UserComponent.PsaInputText.ControlType.txtPortNoRange, lblSrcPortTo_Acs, lblNecessary, ToolTip1)

            'IPv4ポート番号From
            txtDstPortFrom.InitControl( _
           Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.DstPortFrom, _
           GUI.UserComponent.PsaInputText.ControlType.txtPortNoRange, lblDstPortFrom_Acs, lblNecessary, ToolTip1)
            'IPv4ポート番号To
            txtDstPortTo.InitControl( _
           Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.ProtocolAssignInfo.DstPortTo, _
           GUI.UserComponent.PsaInputText.ControlType.txtPortNoRange, lblDstPortTo_Acs, lblNecessary, ToolTip1)
        Else
            ' On this path the four range boxes are never passed to InitControl. They and their
            ' labels are only disabled, and nothing below enables them again.
            txtSrcPortFrom.Enabled = False
            txtSrcPortTo.Enabled = False
            txtDstPortFrom.Enabled = False
            txtDstPortTo.Enabled = False

            lblSrcPortFrom_Acs.Enabled = False
            lblSrcPortTo_Acs.Enabled = False
            lblDstPortFrom_Acs.Enabled = False
            lblDstPortTo_Acs.Enabled = False

            ' With the range radio disabled, the user cannot leave the single-port layout;
            ' SetEnable disables it again on every run.
            rdoRange_Acs.Enabled = False
        End If


    End Sub

#Region " GUI-Object "

    ''' <summary>
    ''' Copies the edited entry into the controls. Load is its only caller, and SetEnable runs right
    ''' after it. The port section at the end reads myIsTcpUdp, which only the combo's
    ''' SelectedIndexChanged handler sets, so ports are filled only if assigning SelectedValue below
    ''' raised that event.
    ''' </summary>
    Private Sub ObjectToGUI()

        Dim myInfo As DataObjectV613.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo
        myInfo = myEditProtocolAssignInfo

        ' The designer's Me.Text serves as the format string, so the entry's Index replaces its
        ' placeholder. Because Load is the only caller, the title is formatted once per form.
        Me.Text = String.Format(Me.Text, myInfo.Index)

        'IPセキュリティ接続設定情報の初期化
        txtName.txtData.Text = myInfo.Name

        ' Assigning SelectedValue raises SelectedIndexChanged whenever the selection changes,
        ' which updates myIsTcpUdp and reruns SetEnable before the port boxes are filled.
        cmbProtocolDiscrimination.SelectedValue = myInfo.ProtocolDiscrimination
        'プロトコルタイプがIcmpでプロトコル種別として「Echo」が設定されている場合、プロトコル種別のコンボボックスに「Icmp」を選択する。
        If ((myInfo.IcmpMsgType.Equals("Echo") And myInfo.ProtocolDiscrimination.Equals("Icmp"))) Then
            ' ProtocolDiscrimination and the message type together select a combined combo value,
            ' which GUIToObject splits back. Example: "Icmp" with IcmpMsgType "Echo" selects
            ' "Icmp_Echo", but with IcmpMsgType "None" the combo stays on "Icmp".
            cmbProtocolDiscrimination.SelectedValue = "Icmp_Echo"
        End If
        'プロトコルタイプがIcmp6でプロトコル種別として「Echo」が設定されている場合、プロトコル種別のコンボボックスに「Icmp6」を選択する。
        If ((myInfo.Icmpv6MsgType.Equals("Echo") And myInfo.ProtocolDiscrimination.Equals("Icmp6"))) Then
            ' Same mapping for ICMPv6, using Icmpv6MsgType. ProtocolDiscrimination holds one
            ' value, so at most one of the two overrides applies.
            cmbProtocolDiscrimination.SelectedValue = "Icmp6_Echo"
        End If

        ' Setting a radio's Checked raises CheckedChanged, which reruns SetEnable. A PortAssign
        ' other than "Number" or "Range" leaves both radios as the designer set them.
        If Not myIsSolrovikSDevice Then
            If (myInfo.PortAssign.Equals("Number")) Then
                rdoNumber_Acs.Checked = True          'ポート指定の指定
            End If
            If (myInfo.PortAssign.Equals("Range")) Then
                rdoRange_Acs.Checked = True          'ポート指定の指定
            End If
        Else
            ' On Solrovik devices both radios end up unchecked here. SetEnable then checks Number
            ' when the protocol is Tcp or Udp.
            If (myInfo.PortAssign.Equals("Number")) Then
                rdoNumber_Acs.Checked = False          'ポート指定の指定
            End If
            If (myInfo.PortAssign.Equals("Range")) Then
                rdoRange_Acs.Checked = False         'ポート指定の指定
            End If
        End If
        '--- ポート指定 ---
        If Not myIsSolrovikSDevice Then
            ' Ports are loaded only for Tcp or Udp. In Number mode only the From values reach the
            ' single boxes, and any stored To values are not displayed.
            If (myIsTcpUdp) Then
                'ポートタイプがTCP/UDP の時にポートを反映
                'ポート指定(単一指定)　選択時
                If (rdoNumber_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    txtSrcPort.txtData.Text = myInfo.SrcPortFrom
                    'IPv4送信先ポート番号
                    txtDstPort.txtData.Text = myInfo.DstPortFrom
                End If
                'ポート指定(範囲指定)　選択時
                If (rdoRange_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    txtSrcPortFrom.txtData.Text = myInfo.SrcPortFrom
                    'IPv4送信元ポート番号(終了)
                    txtSrcPortTo.txtData.Text = myInfo.SrcPortTo
                    'IPv4送信先ポート番号(開始)
                    txtDstPortFrom.txtData.Text = myInfo.DstPortFrom
                    'IPv4送信先ポート番号(終了)
                    txtDstPortTo.txtData.Text = myInfo.DstPortTo
                End If
            End If
        Else
            ' Only the From values are shown; this layout has no place for To values.
            If (myIsTcpUdp) Then
                'ポートタイプがTCP/UDP の時にポートを反映
                txtSrcPort.txtData.Text = myInfo.SrcPortFrom
                'IPv4送信先ポート番号
                txtDstPort.txtData.Text = myInfo.DstPortFrom
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the control values into the edited entry. Only btnOK_Click calls it, after
    ''' chkIkeSetting succeeds. Values that don't apply stay unchanged, e.g. the To ports in Number
    ''' mode, or every port when the protocol is neither Tcp nor Udp.
    ''' </summary>
    Private Sub GUIToObject()
        Dim myInfo As DataObjectV613.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo
        myInfo = myEditProtocolAssignInfo

        ' Saving always marks the entry as present, even if it was empty when the dialog opened.
        myInfo.IsEntry = True       'エントリーの有無

        'グループ名
        myInfo.Name = txtName.txtData.Text
        ' Both message types are reset first, so switching away from an Echo choice clears them;
        ' only the Echo branches below set one back to "Echo".
        myInfo.IcmpMsgType = "None"
        myInfo.Icmpv6MsgType = "None"

        ' The combo value is stored as is, and the two Echo values are then replaced. Example:
        ' "Icmp6_Echo" ends as ProtocolDiscrimination "Icmp6", Icmpv6MsgType "Echo" and
        ' IcmpMsgType "None", while "Tcp" stays "Tcp" with both message types "None".
        myInfo.ProtocolDiscrimination = cmbProtocolDiscrimination.SelectedValue.ToString           'プロトコル種別

        'Icmp_Echoの時のみProtocolDiscriminationはIcmpを設定。それ以外は、文字列をそのまま設定
        If (cmbProtocolDiscrimination.SelectedValue.ToString.Equals("Icmp_Echo")) Then
            myInfo.ProtocolDiscrimination = "Icmp"
            myInfo.IcmpMsgType = "Echo"
        End If
        'Icmp6_Echoの時のみProtocolDiscriminationはIcmp6を設定
        If (cmbProtocolDiscrimination.SelectedValue.ToString.Equals("Icmp6_Echo")) Then
            myInfo.ProtocolDiscrimination = "Icmp6"
            myInfo.Icmpv6MsgType = "Echo"
        End If

        If Not myIsSolrovikSDevice Then
            ' The two radios are tested separately, so if neither is checked PortAssign keeps its
            ' previous value.
            If (rdoNumber_Acs.Checked = True) Then          'ポート指定選択  Numberの時
                myInfo.PortAssign = "Number"
            End If
            If (rdoRange_Acs.Checked = True) Then     'ポート指定選択　Rangeの時
                myInfo.PortAssign = "Range"
            End If
        Else
            'Solrovik_Autoの設定が変わるまでは必ずPortAssignに「Number」を設定
            myInfo.PortAssign = "Number"
        End If

        '--- ポートタイプがＴCP,UDP時 ---
        If (cmbProtocolDiscrimination.SelectedValue.Equals("Tcp") OrElse _
            cmbProtocolDiscrimination.SelectedValue.Equals("Udp")) Then

            'ポート指定(単一指定)　選択時
            If Not myIsSolrovikSDevice Then
                ' With neither radio checked, no port is written on this layout.
                If (rdoNumber_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    myInfo.SrcPortFrom = txtSrcPort.txtData.Text
                    'IPv4送信先ポート番号
                    myInfo.DstPortFrom = txtDstPort.txtData.Text

                End If
                'ポート指定(範囲指定)　選択時
                If (rdoRange_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    myInfo.SrcPortFrom = txtSrcPortFrom.txtData.Text
                    'IPv4送信元ポート番号(終了)
                    myInfo.SrcPortTo = txtSrcPortTo.txtData.Text
                    'IPv4送信先ポート番号(開始)
                    myInfo.DstPortFrom = txtDstPortFrom.txtData.Text
                    'IPv4送信先ポート番号(終了)
                    myInfo.DstPortTo = txtDstPortTo.txtData.Text

                End If
            Else
                ' Solrovik devices use single ports only, so only the From values are written.
                myInfo.SrcPortFrom = txtSrcPort.txtData.Text
                myInfo.DstPortFrom = txtDstPort.txtData.Text
            End If
        End If


    End Sub

    ''' <summary>
    ''' Recomputes the enabled state from myIsTcpUdp, the Solrovik flag and the radios. Every branch
    ''' sets every port control, so running it repeatedly gives the same result.
    ''' </summary>
    Private Sub SetEnable()
        ' Layout with range support: ports are usable only for Tcp or Udp, and within that case
        ' the checked radio chooses between the single boxes and the four range boxes.
        If Not myIsSolrovikSDevice Then
            If (myIsTcpUdp) Then
                lblPortAssign_Acs.Enabled = True
                rdoNumber_Acs.Enabled = True
                rdoRange_Acs.Enabled = True

                'ポート指定(単一指定)　選択時
                If (rdoNumber_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    lblSrcPortFrom_Acs.Enabled = False       'IPv4送信元ポート番号(開始)
                    txtSrcPortFrom.Enabled = False

                    lblSrcPortTo_Acs.Enabled = False         'IPv4送信元ポート番号(終了)
                    txtSrcPortTo.Enabled = False

                    lblDstPortFrom_Acs.Enabled = False       'IPv4送信先ポート番号(開始)
                    txtDstPortFrom.Enabled = False

                    lblDstPortTo_Acs.Enabled = False         'IPv4送信先ポート番号(終了)
                    txtDstPortTo.Enabled = False

                    'IPv4送信元ポート番号
                    lblSrcPort_Acs.Enabled = myIsTcpUdp
                    ' myIsTcpUdp is always True in this branch, so these lines enable the single
                    ' boxes while the range boxes above are disabled.
                    txtSrcPort.Enabled = myIsTcpUdp

                    'IPv4送信先ポート番号
                    lblDstPort_Acs.Enabled = myIsTcpUdp
                    txtDstPort.Enabled = myIsTcpUdp

                End If
                'ポート指定(範囲指定)　選択時
                If (rdoRange_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    lblSrcPortFrom_Acs.Enabled = myIsTcpUdp       'IPv4送信元ポート番号(開始)
                    ' True here as well, so the four range boxes are enabled and the single boxes
                    ' below are disabled.
                    txtSrcPortFrom.Enabled = myIsTcpUdp

                    lblSrcPortTo_Acs.Enabled = myIsTcpUdp        'IPv4送信元ポート番号(終了)
                    txtSrcPortTo.Enabled = myIsTcpUdp

                    lblDstPortFrom_Acs.Enabled = myIsTcpUdp       'IPv4送信先ポート番号(開始)
                    txtDstPortFrom.Enabled = myIsTcpUdp

                    lblDstPortTo_Acs.Enabled = myIsTcpUdp         'IPv4送信先ポート番号(終了)
                    txtDstPortTo.Enabled = myIsTcpUdp

                    'IPv4送信元ポート番号
                    lblSrcPort_Acs.Enabled = False
                    txtSrcPort.Enabled = False

                    'IPv4送信先ポート番号
                    lblDstPort_Acs.Enabled = False
                    txtDstPort.Enabled = False
                End If
            Else
                'ポートタイプがTCP/UDP 以外の時にポートを非表示
                lblPortAssign_Acs.Enabled = False
                ' Any protocol other than Tcp or Udp, such as the ICMP values, disables the
                ' port-assign radios and all six port boxes.
                rdoNumber_Acs.Enabled = False
                rdoRange_Acs.Enabled = False

                lblSrcPortFrom_Acs.Enabled = False       'IPv4送信元ポート番号(開始)
                txtSrcPortFrom.Enabled = False

                lblSrcPortTo_Acs.Enabled = False         'IPv4送信元ポート番号(終了)
                txtSrcPortTo.Enabled = False

                lblDstPortFrom_Acs.Enabled = False       'IPv4送信先ポート番号(開始)
                txtDstPortFrom.Enabled = False

                lblDstPortTo_Acs.Enabled = False         'IPv4送信先ポート番号(終了)
                txtDstPortTo.Enabled = False

                'IPv4送信元ポート番号
                lblSrcPort_Acs.Enabled = False
                txtSrcPort.Enabled = False

                'IPv4送信先ポート番号
                lblDstPort_Acs.Enabled = False
                txtDstPort.Enabled = False
            End If
        Else
            ' Single-port-only layout. For Tcp or Udp only the Number radio and the single boxes
            ' can be used.
            If (myIsTcpUdp) Then
                lblPortAssign_Acs.Enabled = True
                rdoNumber_Acs.Enabled = True
                ' Forcing Number raises CheckedChanged if it was unchecked, which reenters
                ' SetEnable. The nested run takes this same branch and finds Number already
                ' checked, so this line raises no further event.
                rdoNumber_Acs.Checked = True
                ' Range stays disabled on this layout even for Tcp or Udp, as in InitControl.
                rdoRange_Acs.Enabled = False
                'ポート指定(単一指定)　選択時
                If (rdoNumber_Acs.Checked = True) Then
                    'IPv4送信元ポート番号(開始)
                    lblSrcPortFrom_Acs.Enabled = False       'IPv4送信元ポート番号(開始)
                    txtSrcPortFrom.Enabled = False

                    lblSrcPortTo_Acs.Enabled = False         'IPv4送信元ポート番号(終了)
                    txtSrcPortTo.Enabled = False

                    lblDstPortFrom_Acs.Enabled = False       'IPv4送信先ポート番号(開始)
                    txtDstPortFrom.Enabled = False

                    lblDstPortTo_Acs.Enabled = False         'IPv4送信先ポート番号(終了)
                    txtDstPortTo.Enabled = False

                    'IPv4送信元ポート番号
                    lblSrcPort_Acs.Enabled = myIsTcpUdp
                    txtSrcPort.Enabled = myIsTcpUdp

                    'IPv4送信先ポート番号
                    lblDstPort_Acs.Enabled = myIsTcpUdp
                    txtDstPort.Enabled = myIsTcpUdp

                End If
                'ポート指定(範囲指定)　選択時
                If (rdoRange_Acs.Checked = True) Then

                    'IPv4送信元ポート番号(開始)
                    lblSrcPortFrom_Acs.Enabled = False       'IPv4送信元ポート番号(開始)
                    ' Reached only if Range is still checked after Number was forced; every port
                    ' box is then disabled.
                    txtSrcPortFrom.Enabled = False

                    lblSrcPortTo_Acs.Enabled = False         'IPv4送信元ポート番号(終了)
                    txtSrcPortTo.Enabled = False

                    lblDstPortFrom_Acs.Enabled = False       'IPv4送信先ポート番号(開始)
                    txtDstPortFrom.Enabled = False

                    lblDstPortTo_Acs.Enabled = False         'IPv4送信先ポート番号(終了)
                    txtDstPortTo.Enabled = False

                    'IPv4送信元ポート番号
                    lblSrcPort_Acs.Enabled = False
                    txtSrcPort.Enabled = False

                    'IPv4送信先ポート番号
                    lblDstPort_Acs.Enabled = False
                    txtDstPort.Enabled = False
                End If

            Else
                'ポートタイプがTCP/UDP 以外の時にポートを非表示
                lblPortAssign_Acs.Enabled = False
                ' Same fully disabled state as the other layout uses for protocols other than Tcp
                ' or Udp.
                rdoNumber_Acs.Enabled = False
                rdoRange_Acs.Enabled = False

                lblSrcPortFrom_Acs.Enabled = False       'IPv4送信元ポート番号(開始)
                txtSrcPortFrom.Enabled = False

                lblSrcPortTo_Acs.Enabled = False         'IPv4送信元ポート番号(終了)
                txtSrcPortTo.Enabled = False

                lblDstPortFrom_Acs.Enabled = False       'IPv4送信先ポート番号(開始)
                txtDstPortFrom.Enabled = False

                lblDstPortTo_Acs.Enabled = False         'IPv4送信先ポート番号(終了)
                txtDstPortTo.Enabled = False

                'IPv4送信元ポート番号
                lblSrcPort_Acs.Enabled = False
                txtSrcPort.Enabled = False

                'IPv4送信先ポート番号
                lblDstPort_Acs.Enabled = False
                txtDstPort.Enabled = False
            End If
        End If
    End Sub

#End Region

#Region " GUIイベント "

    'フォームロード
    Private Sub FProtocolAssign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: ObjectToGUI sets the combo and radios, and through their events
        ' myIsTcpUdp. SetEnable then applies the final enabled state once every value is in place.
        Call ObjectToGUI()
        Call SetEnable()
    End Sub


    'ポート指定の切り替え時に表示を更新
    Private Sub PortAssign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRange_Acs.CheckedChanged, rdoNumber_Acs.CheckedChanged
        ' This handler serves both radios, so one switch runs SetEnable twice: once for the radio
        ' being unchecked and once for the one being checked. Each run recomputes the state from
        ' scratch, so the end result is the same.
        Call SetEnable()
    End Sub

    'ポートタイプがICMPもしくはICMPv6の時にポート情報を表示しない
    Private Sub cmbProtocolDiscrimination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProtocolDiscrimination.SelectedIndexChanged
        ' Only "Tcp" and "Udp" count. "Icmp_Echo", "Icmp6_Echo" and every other value clear
        ' myIsTcpUdp. Example: choosing "Udp" sets it to True, and SetEnable then enables the port
        ' radios.
        If (cmbProtocolDiscrimination.SelectedValue.Equals("Tcp") OrElse _
            cmbProtocolDiscrimination.SelectedValue.Equals("Udp")) Then
            myIsTcpUdp = True
        Else
            myIsTcpUdp = False
        End If
        Call SetEnable()
    End Sub

    'OKボタン押下
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' If validation fails the dialog stays open; chkIkeSetting has already shown the message
        ' and focused the box at fault.
        If (chkIkeSetting()) Then
            GUIToObject()
            ' Setting DialogResult closes a modally shown form and returns OK to the caller.
            DialogResult = DialogResult.OK
        End If

    End Sub

    'キャンセルボタン押下
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Cancel calls neither GUIToObject nor chkIkeSetting, but values written to TcpipGeneral
        ' by an earlier failed OK attempt stay there.
        DialogResult = DialogResult.Cancel

    End Sub

    'ヘルプ
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Shows help through HelpProvider1, which myInit set up with the help folder path.
        CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

#Region "入力チェック"
    ''' <summary>
    ''' Writes the inputs into this entry's slot in myTcpipGeneral, then runs Validater.Executes
    ''' over the whole object with myIsSolrovikSDevice. Only the first error on this dialog's own
    ''' fields is reported: Name always, ports only for Tcp or Udp. Errors on any other item are
    ''' skipped. The writes stay in myTcpipGeneral whether validation passes or not.
    ''' </summary>
    Private Function chkIkeSetting() As Boolean
        Dim myProtocolAssignInfo As DataObjectV613.Device.AdminSetting.Network.Parameter.CProtocolAssignInfo
        ' Index is 1-based while the list is 0-based, e.g. Index "3" selects
        ' ProtocolAssignList(2). CInt throws if Index does not convert to a number.
        myProtocolAssignInfo = myTcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(CInt(myEditProtocolAssignInfo.Index) - 1)
        'IPセキュリティ接続設定情報の初期化
        myProtocolAssignInfo.IsEntry = True       'エントリーの有無
        myProtocolAssignInfo.Name = txtName.Text
        ' The raw combo value is stored here, so an Echo choice is validated as "Icmp_Echo" or
        ' "Icmp6_Echo"; only GUIToObject splits it into protocol and message type.
        myProtocolAssignInfo.ProtocolDiscrimination = cmbProtocolDiscrimination.SelectedValue.ToString           'プロトコル種別

        ' Unlike GUIToObject, this writes the ports whatever the protocol is, so the validator
        ' always sees the current contents of the port boxes.
        If Not myIsSolrovikSDevice Then
            If (rdoNumber_Acs.Checked = True) Then                  'ポート指定選択　Numberの時
                'IPv4送信元ポート番号(開始)
                myProtocolAssignInfo.SrcPortFrom = txtSrcPort.txtData.Text
                'IPv4送信先ポート番号
                myProtocolAssignInfo.DstPortFrom = txtDstPort.txtData.Text

                myProtocolAssignInfo.PortAssign = "Number"      'ポート指定 "Number"
            End If
            If (rdoRange_Acs.Checked = True) Then               'ポート指定選択　Rangeの時
                'IPv4送信元ポート番号(開始)
                myProtocolAssignInfo.SrcPortFrom = txtSrcPortFrom.Text
                'IPv4送信元ポート番号(終了)
                myProtocolAssignInfo.SrcPortTo = txtSrcPortTo.Text
                'IPv4送信先ポート番号(開始)
                myProtocolAssignInfo.DstPortFrom = txtDstPortFrom.Text
                'IPv4送信先ポート番号(終了)
                myProtocolAssignInfo.DstPortTo = txtDstPortTo.Text

                myProtocolAssignInfo.PortAssign = "Range"       'ポート指定 "Range"
            End If
        Else
            ' Solrovik devices always store the single ports with PortAssign "Number", which matches
            ' GUIToObject.
            myProtocolAssignInfo.DstPortFrom = txtDstPort.txtData.Text
            myProtocolAssignInfo.SrcPortFrom = txtSrcPort.txtData.Text
            myProtocolAssignInfo.PortAssign = "Number"      'ポート指定 "Number"
        End If

        ' On a False result, the ErrorLists entries are scanned in order. The first one that
        ' matches a field of this dialog decides which message is shown and which box gets focus.
        If Not (Define.Validater.Executes(myTcpipGeneral, myIsSolrovikSDevice)) Then
            For i = 0 To Define.Validater.ErrorLists.Count - 1
                ' A Name error stops the check even if its status matches no case below: no
                ' message appears, but the name box still gets focus and False is returned.
                If (DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Define.Constant.Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_Name) Then
                    Select Case DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorStatus
                        Case Define.Constant.Fixed.ERR_STATUS.MaxLength, Define.Constant.Fixed.ERR_STATUS.FormatPattern
                            myMessageBox.ShowErrorMsg("ValidateError_Unavailable", "")
                        Case Define.Constant.Fixed.ERR_STATUS.MinValue, Define.Constant.Fixed.ERR_STATUS.Necessary
                            myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
                    End Select
                    txtName.Focus()
                    Return False
                Else
                    ' Port errors are reported only for Tcp or Udp, so an ICMP entry passes even
                    ' when the port boxes hold invalid text.
                    If (myIsTcpUdp) Then
                        If (DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Define.Constant.Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_SrcPortFrom) Then
                            Select Case DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorStatus
                                Case Define.Constant.Fixed.ERR_STATUS.Numeric
                                    myMessageBox.ShowErrorMsg("ValidateError_InputNumeric", "")
                                Case Define.Constant.Fixed.ERR_STATUS.MinValue, Define.Constant.Fixed.ERR_STATUS.MaxValue, Define.Constant.Fixed.ERR_STATUS.Type
                                    myMessageBox.ShowErrorMsg("ValidateError_InputArea", "")
                                Case Define.Constant.Fixed.ERR_STATUS.Necessary
                                    myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
                            End Select
                            ' The focus target follows the checked radio. With neither radio
                            ' checked, no box gets focus, but False is still returned.
                            If Not myIsSolrovikSDevice Then
                                If (rdoNumber_Acs.Checked = True) Then
                                    txtSrcPort.Focus()
                                End If

                                If (rdoRange_Acs.Checked = True) Then
                                    txtSrcPortFrom.Focus()
                                End If
                                Return False
                            Else
                                txtSrcPort.Focus()
                                Return False
                            End If
                        Else
                            If (DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Define.Constant.Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_DstPortFrom) Then
                                Select Case DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorStatus
                                    Case Define.Constant.Fixed.ERR_STATUS.Numeric
                                        myMessageBox.ShowErrorMsg("ValidateError_InputNumeric", "")
                                    Case Define.Constant.Fixed.ERR_STATUS.MinValue, Define.Constant.Fixed.ERR_STATUS.MaxValue, Define.Constant.Fixed.ERR_STATUS.Type
                                        myMessageBox.ShowErrorMsg("ValidateError_InputArea", "")
                                    Case Define.Constant.Fixed.ERR_STATUS.Necessary
                                        myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
                                End Select
                                ' Same focus rule as for the source port, using the destination
                                ' boxes.
                                If Not myIsSolrovikSDevice Then
                                    If (rdoNumber_Acs.Checked = True) Then
                                        txtDstPort.Focus()
                                    End If

                                    If (rdoRange_Acs.Checked = True) Then
                                        txtDstPortFrom.Focus()
                                    End If
                                    Return False
                                Else
                                    txtDstPort.Focus()
                                    Return False
                                End If
                            Else
                                ' Errors on the To fields are acted on only in Range mode on
                                ' non-Solrovik devices, the only case where the To fields are
                                ' editable.
                                If (rdoRange_Acs.Checked = True) Then
                                    If Not myIsSolrovikSDevice Then
                                        ' SrcPortTo is tested before DstPortTo for a single list
                                        ' item, but because the list is scanned in order,
                                        ' whichever of the two errors comes first in ErrorLists is
                                        ' reported.
                                        If (DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Define.Constant.Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_SrcPortTo) Then
                                            Select Case DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorStatus
                                                Case Define.Constant.Fixed.ERR_STATUS.Numeric
                                                    myMessageBox.ShowErrorMsg("ValidateError_InputNumeric", "")
                                                Case Define.Constant.Fixed.ERR_STATUS.MinValue, Define.Constant.Fixed.ERR_STATUS.MaxValue, Define.Constant.Fixed.ERR_STATUS.Type
                                                    myMessageBox.ShowErrorMsg("ValidateError_InputArea", "")
                                                Case Define.Constant.Fixed.ERR_STATUS.Necessary
                                                    myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
                                            End Select
                                            txtSrcPortTo.Focus()
                                            Return False
                                        ElseIf (DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Define.Constant.Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_ProtocolAssignInfo_DstPortTo) Then
                                            Select Case DirectCast(Define.Validater.ErrorLists(i), Define.ErrorListItem).ErrorStatus
                                                Case Define.Constant.Fixed.ERR_STATUS.Numeric
                                                    myMessageBox.ShowErrorMsg("ValidateError_InputNumeric", "")
                                                Case Define.Constant.Fixed.ERR_STATUS.MinValue, Define.Constant.Fixed.ERR_STATUS.MaxValue, Define.Constant.Fixed.ERR_STATUS.Type
                                                    myMessageBox.ShowErrorMsg("ValidateError_InputArea", "")
                                                Case Define.Constant.Fixed.ERR_STATUS.Necessary
                                                    myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
                                            End Select
                                            txtDstPortTo.Focus()
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next i
        End If
        ' Reached when validation passed or when none of the errors belong to this dialog's
        ' fields. btnOK_Click then commits the values with GUIToObject.
        Return True
    End Function

#End Region

End Class
End Namespace
