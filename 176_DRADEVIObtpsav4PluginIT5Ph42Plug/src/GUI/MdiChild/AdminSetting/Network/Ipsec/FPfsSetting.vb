' Dialog that edits one IPsec PFS entry (a CPfsInfo): a name, an address given as a single
' address, an address plus subnet mask, or a From–To range, a key ID, and a pre-shared key in
' ASCII or hex form. The caller sets EditIpsecPfsInfo and TcpipGeneral before showing it. On Load,
' ObjectToGUI copies the entry into the controls and SetEnable enables only the fields of the
' chosen address mode. On OK, chkIkeSetting copies the input into the matching entry of
' TcpipGeneral, runs the shared Validater over the whole settings, and then checks address syntax,
' range order and the hex key locally. Only if all of these pass does GUIToObject write the input
' into EditIpsecPfsInfo and close the dialog with OK; the SolrovikS flag, fixed at construction,
' removes the range mode from every step.
Imports System.Net.Sockets
Imports System.Net

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Namespace GUI.MdiChild.AdminSetting.Network.Ipsec
Public Class FPfsSetting

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByVal _ParameterInfo As CParameterInfo _
, ByVal _IsSolrovikSDevice As Boolean)
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The flag must be stored before myInit runs, because InitControl reads it to decide
        ' whether the From and To controls get initialised or disabled.
        Me.myIsSolrovikSDevice = _IsSolrovikSDevice

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit(_ParameterInfo)

    End Sub


#End Region

#Region " フィールド "

    ''' <summary>
    ''' Supplies the message box title and the help folder path used in myInit.
    ''' </summary>
    Private myParameterInfo As CParameterInfo

    Private myMessageBox As Plugin.IT5Ph42Plugin.Library.CMessageBox

    ''' <summary>
    ''' The entry being edited: ObjectToGUI reads it on Load and GUIToObject writes it on a
    ''' successful OK. It must be set through EditIpsecPfsInfo before the form loads.
    ''' </summary>
    Private myEditIpsecPfsInfo As CPfsInfo
    ''' <summary>
    ''' The full TCP/IP settings. chkIkeSetting writes the input into one of its PFS entries and
    ''' validates it as a whole, so it must be set before OK is pressed.
    ''' </summary>
    Private myTcpipGeneral As CTcpipGeneral
    Private myIsSolrovikSDevice As Boolean

#End Region

#Region " プロパティ "
    ''' <summary>
    ''' Read back by the caller after the dialog returns OK to pick up the edited values.
    ''' </summary>
    Public Property EditIpsecPfsInfo() As CPfsInfo
        Get
            Return myEditIpsecPfsInfo
        End Get
        Set(ByVal Value As CPfsInfo)
            myEditIpsecPfsInfo = Value
        End Set
    End Property

    Public Property TcpipGeneral() As CTcpipGeneral
        Get
            Return myTcpipGeneral
        End Get
        Set(ByVal Value As CTcpipGeneral)
            myTcpipGeneral = Value
        End Set
    End Property

#End Region

#Region " メソッド "

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <param name="_ParameterInfo"></param>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)

        Me.myParameterInfo = _ParameterInfo
        ' Every error message the dialog shows goes through this box, titled from the parameter
        ' info.
        Me.myMessageBox = New Plugin.IT5Ph42Plugin.Library.CMessageBox(Me.myParameterInfo.MessageBoxTitle)

        ' Applies the shared 600x440 form style and wires OK, Cancel, the tooltip and the help
        ' provider to the help folder.
        CFormUtility.SetFormStyle(Me _
                                  , CFormUtility.FormSizeType.Size_600_440 _
                                  , Me.btnOK, Me.btnCancel, Nothing _
                                  , Me.ToolTip1 _
                                  , Me.HelpProvider1 _
                                  , Me.myParameterInfo.HelpFolderPath _
                                  , True, False, True _
                                  )

        Call Me.InitControl()


    End Sub
    ''' <summary>
    ''' 画面項目初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        'グループ名
        Me.txtName.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.Name,
                               GUI.UserComponent.PsaInputText.ControlType.Text,
                               Me.lblName_Acs, Me.lblNecessary, Me.ToolTip1)

        'IPアドレス
        Me.txtIpAddress.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.IpAddress,
                               GUI.UserComponent.PsaInputText.ControlType.IpAddress,
                               Me.lblIpAddress_Acs, Me.lblNecessary, Me.ToolTip1)
        'サブネットマスク
        Me.txtSubnet.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.IpAddressRange,
                               GUI.UserComponent.PsaInputText.ControlType.IpAddress,
                               Me.lblSubnet_Acs, Me.lblNecessary, Me.ToolTip1)
        'Fromアドレス
        If Me.myIsSolrovikSDevice = False Then
            ' From reuses the IpAddress validation definition and To reuses IpAddressRange, the
            ' same definitions used by the single-address and subnet fields, because all three
            ' modes store into those two properties.
            Me.txtFromAddress.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.IpAddress,
                               GUI.UserComponent.PsaInputText.ControlType.IpAddress,
                               Me.lblFromAddress_Acs, Me.lblNecessary, Me.ToolTip1)
            'Toアドレス
            Me.txtToAddress.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.IpAddressRange,
                               GUI.UserComponent.PsaInputText.ControlType.IpAddress,
                               Me.lblToAddress_Acs, Me.lblNecessary, Me.ToolTip1)
        Else
            ' For SolrovikS the range controls are disabled and never initialised, and the range
            ' radio cannot be chosen.
            Me.txtFromAddress.Enabled = False
            Me.txtToAddress.Enabled = False
            Me.lblFromAddress_Acs.Enabled = False
            Me.lblToAddress_Acs.Enabled = False
            Me.rdoRange_Acs.Enabled = False
        End If

        'Pre Shared Key
        Me.txtPreSharedKey.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.PreSharedKey,
                                GUI.UserComponent.PsaInputText.ControlType.High_PreSharedKey,
                                Me.lblPreSharedKey_Acs, Me.lblNecessary, Me.ToolTip1)

        'Key ID
        Me.txtKeyId.InitControl(Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.PfsInfo.KeyId,
                               GUI.UserComponent.PsaInputText.ControlType.High_PreSharedKey,
                               Me.lblKeyId_Acs, Me.lblNecessary, Me.ToolTip1)

        ' The key group caption comes from the resource table rather than the designer text.
        Me.grpPreSharedKey.Text = CResource.GetResource("Ipsec_Item_PreSharedKey", "", "")
    End Sub

#End Region

#Region " イベント処理 "

    '---------------------------------------------
    ' OKボタン押下処理
    '---------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' On a failed check, DialogResult stays unset, so the dialog remains open with focus on
        ' the offending field.
        If chkIkeSetting() Then
            Me.GUIToObject()

            'OKでFormを閉じる
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
    '---------------------------------------------
    ' オブジェクト情報をGUIへ代入
    '---------------------------------------------
    Private Sub ObjectToGUI()
        ' Called from Load, so EditIpsecPfsInfo must already be assigned or this dereference
        ' fails.
        Dim ipsecPfsInfo As CPfsInfo = Me.myEditIpsecPfsInfo

        'タイトル
        Me.Text = String.Format(Me.Text, ipsecPfsInfo.Index)

        'グループ名
        Me.txtName.txtData.Text = ipsecPfsInfo.Name

        'アドレス指定方法
        '単一指定
        If ipsecPfsInfo.IpsecAddrType = "Unicast" Then Me.rdoUnicast_Acs.Checked = True
        '範囲指定
        If Me.myIsSolrovikSDevice = False Then
            ' On a SolrovikS device a stored "Range" type checks no radio here. The designer default
            ' rdoUnicast_Acs stays checked, so the entry shows as Unicast and is saved as
            ' "Unicast" on OK.
            If ipsecPfsInfo.IpsecAddrType = "Range" Then Me.rdoRange_Acs.Checked = True
        End If
        'サブネットマスク指定
        If ipsecPfsInfo.IpsecAddrType = "Subnet" Then Me.rdoSubnet_Acs.Checked = True

        '単一指定選択時
        If Me.rdoUnicast_Acs.Checked Then
            'IPアドレス
            Me.txtIpAddress.txtData.Text = ipsecPfsInfo.IpAddress
        End If

        'サブネットマスク指定選択時
        If Me.rdoSubnet_Acs.Checked Then
            'IPアドレス
            Me.txtIpAddress.txtData.Text = ipsecPfsInfo.IpAddress
            'サブネットマスク
            Me.txtSubnet.txtData.Text = ipsecPfsInfo.IpAddressRange
        End If

        '範囲指定選択時
        If Me.myIsSolrovikSDevice = False Then
            If Me.rdoRange_Acs.Checked Then
                'Fromアドレス
                Me.txtFromAddress.txtData.Text = ipsecPfsInfo.IpAddress
                'Toアドレス
                Me.txtToAddress.txtData.Text = ipsecPfsInfo.IpAddressRange
            End If
        End If

        '[keyID] 
        Me.txtKeyId.txtData.Text = ipsecPfsInfo.keyId

        'Pre-Shared Key 文字形式
        If ipsecPfsInfo.PreSharedKeyString.Equals("Ascii") Then
            ' Any value other than "Ascii", including "Hex", selects the hex radio and shows the
            ' preSharedKeyHex text instead.
            Me.rdoAscii_Ace.Checked = True
            Me.txtPreSharedKey.txtData.Text = ipsecPfsInfo.preSharedKey

        Else
            Me.rdoHex_Ace.Checked = True
            Me.txtPreSharedKey.txtData.Text = ipsecPfsInfo.preSharedKeyHex

        End If


        ' Only the local reference is cleared; the entry itself stays held in myEditIpsecPfsInfo.
        ipsecPfsInfo = Nothing
    End Sub

    '---------------------------------------------
    ' GUIをオブジェクト情報へ登録
    '---------------------------------------------
    Private Sub GUIToObject()
        ' Runs only after chkIkeSetting has passed. It writes the fields of the chosen mode and
        ' leaves the others as they were; for example, in Unicast mode IpAddressRange keeps its
        ' previous value.
        Dim ipsecPfsInfo As CPfsInfo = Me.myEditIpsecPfsInfo

        '有効（チェック）
        ipsecPfsInfo.IsEntry = True

        'グループ名
        ipsecPfsInfo.Name = Me.txtName.txtData.Text

        'アドレス指定方法
        '単一指定選択時
        If Me.rdoUnicast_Acs.Checked Then ipsecPfsInfo.IpsecAddrType = "Unicast"
        '範囲指定選択時
        If Me.myIsSolrovikSDevice = False Then
            ' On SolrovikS the range branch is skipped, so the address type can only become
            ' Unicast or Subnet.
            If Me.rdoRange_Acs.Checked Then ipsecPfsInfo.IpsecAddrType = "Range"
        End If
        'サブネットマスク指定選択時
        If Me.rdoSubnet_Acs.Checked Then ipsecPfsInfo.IpsecAddrType = "Subnet"
        '単一指定選択時
        If Me.rdoUnicast_Acs.Checked Then
            'IPアドレス
            ipsecPfsInfo.IpAddress = Me.txtIpAddress.txtData.Text
        End If

        'サブネットマスク指定選択時
        If Me.rdoSubnet_Acs.Checked Then
            'IPアドレス
            ipsecPfsInfo.IpAddress = Me.txtIpAddress.txtData.Text
            'サブネットマスク
            ipsecPfsInfo.IpAddressRange = Me.txtSubnet.txtData.Text
        End If

        '範囲指定選択時
        If Me.myIsSolrovikSDevice = False Then
            If Me.rdoRange_Acs.Checked Then
                'Fromアドレス
                ipsecPfsInfo.IpAddress = Me.txtFromAddress.txtData.Text
                'Toアドレス
                ipsecPfsInfo.IpAddressRange = Me.txtToAddress.txtData.Text
            End If
        End If

        '[keyID] 
        ipsecPfsInfo.KeyId = Me.txtKeyId.txtData.Text

        'Pre-Shared Key 文字形式
        If Me.rdoAscii_Ace.Checked Then
            ' In ASCII mode only preSharedKey is written, and preSharedKeyHex keeps its old value;
            ' the hex branch does the reverse.
            ipsecPfsInfo.PreSharedKeyString = "Ascii"
            ipsecPfsInfo.preSharedKey = Me.txtPreSharedKey.txtData.Text

        Else
            ipsecPfsInfo.PreSharedKeyString = "Hex"
            ipsecPfsInfo.preSharedKeyHex = Me.txtPreSharedKey.txtData.Text

        End If

        ipsecPfsInfo = Nothing
    End Sub

    '---------------------------------------------
    ' Enable・Disable設定
    '---------------------------------------------
    Private Sub SetEnable()

        '単一指定選択時
        If Me.rdoUnicast_Acs.Checked Then
            'IPアドレス
            Me.lblIpAddress_Acs.Enabled = True
            ' Each radio case sets all four address fields, so the enabled set follows the checked
            ' radio no matter which case ran before. The Enabled state set here also decides which
            ' fields chkIkeSetting parses.
            Me.txtIpAddress.Enabled = True
            'サブネットマスク
            Me.lblSubnet_Acs.Enabled = False
            Me.txtSubnet.Enabled = False
            'Fromアドレス
            Me.lblFromAddress_Acs.Enabled = False
            Me.txtFromAddress.Enabled = False
            'Toアドレス
            Me.lblToAddress_Acs.Enabled = False
            Me.txtToAddress.Enabled = False
        End If

        'サブネットマスク指定選択時
        If Me.rdoSubnet_Acs.Checked Then
            'IPアドレス
            Me.lblIpAddress_Acs.Enabled = True
            Me.txtIpAddress.Enabled = True
            'サブネットマスク
            Me.lblSubnet_Acs.Enabled = True
            Me.txtSubnet.Enabled = True
            'Fromアドレス
            Me.lblFromAddress_Acs.Enabled = False
            Me.txtFromAddress.Enabled = False
            'Toアドレス
            Me.lblToAddress_Acs.Enabled = False
            Me.txtToAddress.Enabled = False
        End If

        '範囲指定選択時
        If Me.myIsSolrovikSDevice = False Then
            If Me.rdoRange_Acs.Checked Then
                'IPアドレス
                Me.lblIpAddress_Acs.Enabled = False
                Me.txtIpAddress.Enabled = False
                'サブネットマスク
                Me.lblSubnet_Acs.Enabled = False
                Me.txtSubnet.Enabled = False
                'Fromアドレス
                Me.lblFromAddress_Acs.Enabled = True
                Me.txtFromAddress.Enabled = True
                'Toアドレス
                Me.lblToAddress_Acs.Enabled = True
                Me.txtToAddress.Enabled = True
            End If
        Else
            ' A range radio left checked on SolrovikS still disables the single and subnet fields,
            ' but the range fields stay disabled too.
            If Me.rdoRange_Acs.Checked Then
                'IPアドレス
                Me.lblIpAddress_Acs.Enabled = False
                Me.txtIpAddress.Enabled = False
                'サブネットマスク
                Me.lblSubnet_Acs.Enabled = False
                Me.txtSubnet.Enabled = False
            End If
        End If

        If Me.rdoAscii_Ace.Checked Then
            ' Hex needs two characters per byte, as IsHex parses them in pairs, so 256 hex
            ' characters carry the same 128 bytes as 128 ASCII characters.
            Me.txtPreSharedKey.MaxLength = 128
        Else
            Me.txtPreSharedKey.MaxLength = 256
        End If

    End Sub


    ''' <summary>
    ''' Returns True only when the shared validator reports no error for the fields handled here and
    ''' every local address and key check passes. Each failure shows one message and focuses the
    ''' field concerned.
    ''' </summary>
    Private Function chkIkeSetting() As Boolean
        Dim ipsecPfsinfo As CPfsInfo
        Dim IpAddress_Iacs As IPAddress = Nothing
        Dim SubnetMask_Iacs As IPAddress = Nothing
        Dim FromAddress_Acs As IPAddress = Nothing
        Dim ToAddress_Acs As IPAddress = Nothing
        ' Index is 1-based: an entry with Index 3 maps to list element 2. The input is written
        ' into this list element so that Validater.Executes sees it as part of myTcpipGeneral.
        ipsecPfsinfo = Me.myTcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(CInt(myEditIpsecPfsInfo.Index) - 1)

        '有効（チェック）
        ipsecPfsinfo.IsEntry = True
        'グループ名
        ipsecPfsinfo.Name = Me.txtName.txtData.Text
        'Pre Shared Key
        ipsecPfsinfo.PreSharedKey = Me.txtPreSharedKey.txtData.Text
        'Key ID
        ipsecPfsinfo.KeyId = Me.txtKeyId.txtData.Text

        '単一指定を選択した場合
        '単一指定
        If Me.rdoUnicast_Acs.Checked Then
            '接続先IPアドレス
            ipsecPfsinfo.IpAddress = Me.txtIpAddress.txtData.Text
        End If
        ' In Range mode IpAddress takes the From address and IpAddressRange the To address; in
        ' Subnet mode they take the address and mask.
        If Me.myIsSolrovikSDevice = False Then
            '範囲指定
            If Me.rdoRange_Acs.Checked Then
                ipsecPfsinfo.IpAddress = Me.txtFromAddress.txtData.Text
                ipsecPfsinfo.IpAddressRange = Me.txtToAddress.txtData.Text
            End If
        End If
        'サブネットマスク指定
        If Me.rdoSubnet_Acs.Checked Then
            ipsecPfsinfo.IpAddress = Me.txtIpAddress.txtData.Text
            ipsecPfsinfo.IpAddressRange = Me.txtSubnet.txtData.Text
        End If
        ' Only the local reference is cleared. The list element keeps the copied values even if a
        ' later check returns False or the dialog is then cancelled.
        ipsecPfsinfo = Nothing

        'チェック
        If Not Validater.Executes(myTcpipGeneral, Me.myIsSolrovikSDevice) Then
            For ix As Integer = 0 To Validater.ErrorLists.Count - 1
                If CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_Name Then
                    Select Case CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorStatus
                        ' A name error with a status not listed here shows no message but still
                        ' focuses the name and returns False; the other branches behave the same
                        ' way.
                        Case Fixed.ERR_STATUS.Necessary, Fixed.ERR_STATUS.MinValue
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_Neccesary"), "")

                        Case Fixed.ERR_STATUS.MaxLength, Fixed.ERR_STATUS.FormatPattern
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_Unavailable"), "")
                    End Select
                    Me.txtName.Focus()
                    Return False

                ElseIf Me.rdoAscii_Ace.Checked AndAlso CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_PreSharedKey Then
                    Select Case CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorStatus
                        Case Fixed.ERR_STATUS.MaxLength
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_OverLength"), "")
                        Case Fixed.ERR_STATUS.FormatPattern
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_Unavailable"), "")
                    End Select
                    Me.txtPreSharedKey.Focus()
                    Return False

                ElseIf CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_KeyId Then

                    Select Case CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorStatus
                        Case Fixed.ERR_STATUS.FormatPattern
                            Me.myMessageBox.ShowErrorMsg("ValidateError_Unavailable", "")


                    End Select
                    Me.txtKeyId.Focus()
                    Return False

                ElseIf CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_IpAddress Then
                    Select Case CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorStatus
                        Case Fixed.ERR_STATUS.Type
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_ErrorInput"), "")
                        Case Fixed.ERR_STATUS.FormatPattern
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_Unavailable"), "")
                    End Select
                    ' An address error points at the address box in Unicast or Subnet mode and at
                    ' From in Range mode.
                    If Me.rdoUnicast_Acs.Checked OrElse Me.rdoSubnet_Acs.Checked Then
                        Me.txtIpAddress.Focus()
                    End If
                    If Me.myIsSolrovikSDevice = False Then
                        If Me.rdoRange_Acs.Checked Then
                            Me.txtFromAddress.Focus()
                        End If
                    End If


                    Return False
                ElseIf CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorItem_TCPIP_GENERAL_IPSEC = Fixed.TCPIP_GENERAL_IPSEC.TcpipIpsec_PfsInfo_IpAddressRange Then
                    Select Case CType(Validater.ErrorLists.Item(ix), Define.ErrorListItem).ErrorStatus
                        Case Fixed.ERR_STATUS.Type
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_ErrorInput"), "")

                        Case Fixed.ERR_STATUS.FormatPattern
                            Me.myMessageBox.ShowErrorMsg(("ValidateError_Unavailable"), "")
                    End Select
                    ' In Unicast mode the range field is disabled, so a range error returns False
                    ' without moving the focus.
                    If Me.rdoSubnet_Acs.Checked Then
                        Me.txtSubnet.Focus()
                    End If
                    If Me.myIsSolrovikSDevice = False Then
                        If Me.rdoRange_Acs.Checked Then
                            Me.txtToAddress.Focus()
                        End If
                    End If
                    Return False

                End If
            Next
        End If

        If Me.txtIpAddress.Enabled Then
            If Not System.Net.IPAddress.TryParse(Me.txtIpAddress.txtData.Text, IpAddress_Iacs) Then
                Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                Me.txtIpAddress.Focus()
                Return False
            Else
                If IpAddress_Iacs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    If IPv4AddressFormat(Me.txtIpAddress.txtData.Text) = False Then
                        Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                        Me.txtIpAddress.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        If Me.txtSubnet.Enabled Then
            If Not System.Net.IPAddress.TryParse(Me.txtSubnet.txtData.Text, SubnetMask_Iacs) Then
                Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                Me.txtSubnet.Focus()
                Return False
            Else
                If SubnetMask_Iacs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    If IPv4AddressFormat(Me.txtSubnet.txtData.Text) = False Then
                        Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                        Me.txtSubnet.Focus()
                        Return False
                    End If
                End If
            End If
        End If
        ' On SolrovikS the From and To fields are never checked, since the range mode cannot be
        ' used there.
        If Me.myIsSolrovikSDevice = False Then

            If Me.txtFromAddress.Enabled Then
                If Not System.Net.IPAddress.TryParse(Me.txtFromAddress.txtData.Text, FromAddress_Acs) Then
                    Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                    Me.txtFromAddress.Focus()
                    Return False
                Else
                    If FromAddress_Acs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                        If IPv4AddressFormat(Me.txtFromAddress.txtData.Text) = False Then
                            Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                            Me.txtFromAddress.Focus()
                            Return False
                        End If
                    End If
                End If

            End If

            If Me.txtToAddress.Enabled Then
                If Not System.Net.IPAddress.TryParse(Me.txtToAddress.txtData.Text, ToAddress_Acs) Then
                    Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                    Me.txtToAddress.Focus()
                    Return False
                Else
                    If ToAddress_Acs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                        If IPv4AddressFormat(Me.txtToAddress.txtData.Text) = False Then
                            Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                            Me.txtToAddress.Focus()
                            Return False
                        End If
                    End If
                End If

            End If

            ' When Range is checked, SetEnable has enabled From and To, so both parses above
            ' succeeded and both addresses are set.
            If Me.rdoRange_Acs.Checked Then
                If FromAddress_Acs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork And ToAddress_Acs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    Dim byteFrom As Byte() = FromAddress_Acs.GetAddressBytes()
                    Dim byteTo As Byte() = ToAddress_Acs.GetAddressBytes()
                    If BitConverter.IsLittleEndian Then
                        Array.Reverse(byteFrom)
                        Array.Reverse(byteTo)
                    End If

                    Dim intAddrFrom As UInteger = BitConverter.ToUInt32(byteFrom, 0)
                    Dim intAddrTo As Long = BitConverter.ToUInt32(byteTo, 0)
                    If intAddrFrom >= intAddrTo Then
                        Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecToAddressLength"), "")
                        Me.txtToAddress.Focus()
                        Return False
                    End If
                    If Not Ipv4AddressMatch(Me.txtFromAddress.txtData.Text, Me.txtToAddress.txtData.Text) Then
                        Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecToAddressMatch"), "")
                        Me.txtFromAddress.Focus()
                        Return False
                    End If

                Else
                    ' A pair of IPv6 addresses gets no order or match check; only a mix of IPv4
                    ' and IPv6 is rejected.
                    If FromAddress_Acs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 AndAlso ToAddress_Acs.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then

                    Else
                        If FromAddress_Acs.AddressFamily <> ToAddress_Acs.AddressFamily Then
                            Me.myMessageBox.ShowErrorMsg(("Message_ErrorIpsecIPAddressFormatErroe"), "")
                            Me.txtFromAddress.Focus()
                            Return False
                        End If

                    End If
                End If
            End If

        End If

        If Me.rdoHex_Ace.Checked = True Then
            ' IsHex shows its own error message, so this branch only moves the focus.
            If Not Me.IsHex(Me.txtPreSharedKey.txtData.Text) Then
                Me.txtPreSharedKey.Focus()
                Return False
            End If

        End If
        ' On True, btnOK_Click copies the input into EditIpsecPfsInfo and closes the dialog.
        Return True
    End Function


    ''' <summary>
    ''' Compares the first three dotted parts as text. Both arguments have already passed
    ''' IPv4AddressFormat, so each has four parts and the indexes 0 to 2 exist.
    ''' </summary>
    Private Function Ipv4AddressMatch(ByVal FromAddress As String, ByVal ToAddress As String) As Boolean
        Dim errAddress As String()
        Dim ClientAddress As String()
        errAddress = FromAddress.Split(".")
        ClientAddress = ToAddress.Split(".")
        If errAddress(0).Equals(ClientAddress(0)) And errAddress(1).Equals(ClientAddress(1)) And errAddress(2).Equals(ClientAddress(2)) Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Function IPv4AddressFormat(ByVal Ipv4Address As String) As Boolean
        Dim errAddress As String()
        Dim ipPart As Integer
        errAddress = Ipv4Address.Split(".")
        If errAddress.Length <> 4 Then Return False

        For index As Integer = 0 To 3
            If (Integer.TryParse(errAddress(index), ipPart)) = False Then
                Return False
            End If
            If (ipPart > 255) Then
                Return False
            End If
            ' Integer.TryParse accepts a leading minus sign, so negative parts must be rejected
            ' here.
            If 0 > ipPart Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Rejects any whitespace inside a non-blank string, then an odd length, then any pair of
    ''' characters that does not parse as a hex byte. Each failure shows a format message. An empty
    ''' string passes every step and returns True.
    ''' </summary>
    Private Function IsHex(ByVal sChkString As String) As Boolean

        If sChkString.Trim.Length > 0 Then
            For ix As Integer = 0 To sChkString.Length - 1
                If sChkString.Substring(ix, 1).Trim.Length = 0 Then
                    Me.myMessageBox.ShowErrorMsgBackDetail(("ValidateError_Format"), "")
                    Return False
                End If
            Next
        End If

        If sChkString.Length Mod 2 <> 0 Then
            ' The odd-length and bad-digit failures also set this shared validator field before
            ' the message is shown; the whitespace failure does not.
            DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
            Me.myMessageBox.ShowErrorMsgBackDetail(("ValidateError_Format"), "")
            Return False
        End If

        Dim outByte As Byte
        For ix As Integer = 0 To (sChkString.Length \ 2) - 1
            ' Example: "0A1F" is read as the pairs "0A" and "1F" and passes, while "0G" fails on
            ' its single pair.
            If Byte.TryParse(sChkString.Substring(ix * 2, 1) + sChkString.Substring((ix * 2) + 1, 1), Globalization.NumberStyles.HexNumber, Nothing, outByte) = False Then
                DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                Me.myMessageBox.ShowErrorMsgBackDetail(("ValidateError_Format"), "")
                Return False
            End If
        Next
        Return True
    End Function

    '-------------------------------------------------
    'フォームロード時処理
    '-------------------------------------------------
    Private Sub FPfsSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ObjectToGUI may leave every radio unchanged, in which case no CheckedChanged event
        ' fires. Calling SetEnable after it keeps the enabled fields in step with the radio that
        ' ends up checked.
        Me.ObjectToGUI()
        Me.SetEnable()
    End Sub
    Private Sub IpsecAddrType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRange_Acs.CheckedChanged _
, rdoUnicast_Acs.CheckedChanged _
, rdoSubnet_Acs.CheckedChanged
        ' Switching radios raises this event for both the radio being unchecked and the one being
        ' checked. SetEnable sets every field on each call, so running it twice gives the same
        ' result.
        SetEnable()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel leaves EditIpsecPfsInfo untouched. A list entry in TcpipGeneral may already hold
        ' input copied by an earlier failed OK.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

    Private Sub PreSharedKeyString_CheckedChanged(sender As Object, e As EventArgs) Handles rdoAscii_Ace.CheckedChanged _
, rdoHex_Ace.CheckedChanged
        ' Changing the key format switches the key field's MaxLength between 128 and 256 through
        ' SetEnable.
        Me.SetEnable()
    End Sub
End Class
End Namespace
