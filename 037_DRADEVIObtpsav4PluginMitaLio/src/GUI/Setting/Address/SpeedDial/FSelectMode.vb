' Edits the send mode of a speed-dial address book entry in a modal dialog, plus the target
' machine model, which can only be changed for SIP fax and IP address fax. The constructor builds
' the form's controls, keeps the parameter and device objects, applies the form style, enables
' only the send modes the device supports and then subscribes to send mode changes. The caller
' must set EditAbbr before the form loads. On load the entry's values are copied into the
' controls. OK writes the control values back into that same entry and returns OK, while Cancel
' and ALT+F4 return Cancel without writing anything back.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.Setting.Address.SpeedDial
''' <summary>宛先区分選択フォーム</summary>
Public Class FSelectMode

#Region "変数"

    '-----------------------------------------------------------------------
    ' パラメータ
    '-----------------------------------------------------------------------
    ''' <summary>パラメータインスタンス</summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>デバイス情報インスタンス</summary>
    Private myDeviceInfo As CDevice

    '-----------------------------------------------------------------------
    ' メッセージボックス
    '-----------------------------------------------------------------------
    ''' <summary>メッセージボックスインスタンス</summary>
    Private myMessageBox As CMessageBox

    '------------------------------------------------------------------------
    ' アドレス帳情報
    '------------------------------------------------------------------------
    ''' <summary>編集用アドレス帳情報オブジェクト</summary>
    Private myEditAbbr As CAbbr
    ''' <summary>プロパティ下に変更をかける情報オブジェクト</summary>
    Private myOriginalAbbr As CAbbr

#End Region

#Region "コンストラクタ・クラス初期化"

    ''' <summary>コンストラクタ</summary>
    ''' <param name="_ParameterInfo">[in] パラメータ情報オブジェクト</param>
    ''' <param name="_DeviceInfo">[in] デバイス情報オブジェクト</param>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        ' The base form constructor runs first, and InitializeComponent must create the controls
        ' before myInit, because myInit uses btnOK, btnCancel, ctlSendMode and ToolTip1.
        MyBase.New()

        InitializeComponent()

        ' Initialization is finished before the handler is attached, so enabling send modes here
        ' cannot trigger mySendModeChanged.
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

    ''' <summary>クラス初期化</summary>
    ''' <param name="_ParameterInfo">[in] パラメータ情報オブジェクト</param>
    ''' <param name="_DeviceInfo">[in] デバイス情報オブジェクト</param>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        ' These are stored first because the message box title and the support checks in
        ' ctlSendGroup_SetEnable read them.
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        'メッセージボックスインスタンス生成
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        'フォームスタイル設定
        CFormUtility.SetFormStyle(Me, _
            CFormUtility.FormSizeType.Size_480_360, _
            btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        '画面のサイズ固定、コントロールの初期化
        Call InitControl()

        ' 宛先種別変更時に再描画するためイベントハンドルする
        AddHandler ctlSendMode.SendModeChanged, AddressOf mySendModeChanged
    End Sub

#End Region

#Region "プロパティ"
    ''' <summary>[in][out] 編集用アドレス帳情報オブジェクト</summary>
    Public Property EditAbbr() As CAbbr
        Get
            ' After OK this holds the values that GUIToObject wrote. After Cancel it is unchanged
            ' by this form.
            Return myEditAbbr
        End Get
        Set(ByVal value As CAbbr)
            ' This must be set before the form is shown, because the Load event dereferences its
            ' SendConfiguration and FaxConfiguration members.
            myEditAbbr = value
        End Set
    End Property

#End Region

#Region "メソッド"

    ''' <summary>オブジェクト→GUI</summary>
    Private Sub ObjectToGUI()
        ' The model is loaded even for modes that will disable it. The final call takes the mode
        ' from the entry itself rather than waiting for the control's event, so the model control
        ' starts in the right enabled state.
        With myEditAbbr
            '基本情報(宛先区分)
            ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)
            '宛先モデル
            ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)

            '再描画
            mySendModeChanged(.WhatIsMySendMode())
        End With
    End Sub

    ''' <summary>GUI→オブジェクト</summary>
    ''' <param name="objEditAbbr">[out] 編集用アドレス帳情報オブジェクト</param>
    Private Sub GUIToObject(ByRef objEditAbbr As CAbbr)
        ' Both values are written whatever the enabled state is, so a disabled model control still
        ' writes back the model it shows.
        With objEditAbbr
            '基本情報(宛先区分)
            ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)
            'ネットワークFAX送信項目
            '宛先モデル
            ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)

        End With
    End Sub

    ''' <summary>画面のサイズ固定、コントロールの初期化</summary>
    Private Sub InitControl()
        '基本情報コントロール初期化
        ctlSendMode.InitControl(ToolTip1)
        '宛先モデルコントロール初期化
        ctlTargetModel.InitControl(ToolTip1)
        '送信・グループチェックボックスの有効性
        ctlSendGroup_SetEnable()
    End Sub

    ''' <summary>
    ''' Offers only the send modes the device supports (the speed dial has no send group).
    ''' </summary>
    Private Sub ctlSendGroup_SetEnable()
        ' Each enable flag comes from a support check against this device. A disabled mode cannot
        ' be chosen here.
        With ctlSendMode
            .EmailEnabled = myParameterInfo.IsSupportEmail(myDeviceInfo)
            ' The FTP, SMB and fax checks each take an empty string as their second argument.
            .FtpEnabled = myParameterInfo.IsSupportFtp(myDeviceInfo, "")
            .SmbEnabled = myParameterInfo.IsSupportSmb(myDeviceInfo, "")
            .WebDavEnabled = myParameterInfo.IsSupportWebDAV(myDeviceInfo)
            .FaxEnabled = myParameterInfo.IsSupportFax(myDeviceInfo, "")
            .BoxEnabled = myParameterInfo.IsSupportBox(myDeviceInfo)
            .IfaxEnabled = myParameterInfo.IsSupportIfax(myDeviceInfo)
            .SipFaxEnabled = myParameterInfo.IsSupportSipFax(myDeviceInfo)
            .IPAddressFaxEnabled = myParameterInfo.IsSupportIPAddressFax(myDeviceInfo)
        End With
    End Sub


#End Region

#Region "コントロールイベント"

    ''' <summary>フォームロードイベント</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub FSelectMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'オブジェクトの内容をGUIに反映する
        ObjectToGUI()

    End Sub

    ''' <summary>
    ''' ALT+F4 is sent through the Cancel button so that the dialog ends with the same result as
    ''' pressing Cancel.
    ''' </summary>
    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' ALT+F4が押されたかを判断する
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            ' PerformClick runs btnCancel_Click, which sets DialogResult to Cancel. This closes a
            ' modal form without GUIToObject running.
            btnCancel.PerformClick()
        End If
    End Sub

    ''' <summary>「OK」ボタンクリックイベント</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'GUIの設定値をオブジェクトにコピーする
        GUIToObject(myEditAbbr)

        '独自処理が追加されることを想定し、OK/Cancelの返り方を変える
        '基本的にはキャンセル処理を行わない呼び出し元からの使用であるため
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>「Cancel」ボタンクリックイベント</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'キャンセル処理
        'フォームの戻り値にキャンセルを設定
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>送信種別変更イベントハンドラ</summary>
    ''' <param name="sendModeType">送信種別</param>
    Private Sub mySendModeChanged(ByVal sendModeType As CEnumDefine.SendModeType)
        ' 宛先項目の使用可不可チェック
        ' イベントのコントロールではないためSelect分の中のコントロールは手動で制御
        Select Case sendModeType
            ' Only SIP fax and IP address fax make the target machine model editable.
            Case CEnumDefine.SendModeType.SipFax, _
                 CEnumDefine.SendModeType.IPAddressFax

                ' For example, when the mode is SipFax the model becomes editable.
                ctlTargetModel.Enabled = True
            Case Else
                ' For Email, Ftp, Fax and every other mode, the model is only greyed out and not
                ' cleared, so OK still writes back its current value.
                ctlTargetModel.Enabled = False
        End Select
    End Sub

    ''' <summary>「リンク Help」クリックイベント</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">イベントデータ</param>
    Private Sub lnkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        ' Help uses the HelpProvider1 that SetFormStyle was given, together with the help folder
        ' path, in myInit.
        CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

End Class
End Namespace
