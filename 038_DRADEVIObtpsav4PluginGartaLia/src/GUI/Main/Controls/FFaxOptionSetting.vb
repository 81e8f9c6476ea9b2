' A settings dialog for choosing plain fax or SIP fax, and colour or monochrome models, keeping
' two fields in step with two pairs of radio buttons. Setting SendMode or DeviceType writes the
' field, then updateDisplay checks the matching radio and updateEnableDisable disables the model
' group while fax is selected. User clicks go the other way: a CheckedChanged handler calls
' updateData, which rebuilds both fields from the radio states, then refreshes the enabled state.
' The constructor runs InitializeComponent before myInit because myInit styles the form and sets
' the radios.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace GUI.Main.Controls
Public Class FFaxOptionSetting
    '----------------------------------------------------------------------
    '   メンバー変数
    '----------------------------------------------------------------------
    Private myParameterInfo As CParameterInfo

    '送信モード
    Private mySendMode As SendModeType = SendModeType.Fax
    '機種タイプ
    Private myDeviceType As TargetModelType = TargetModelType.Monochrome

#Region "コンストラクタ/デストラクタ"

    '----------------------------------------------------------------------
    '   コンストラクタ
    '----------------------------------------------------------------------
    Public Sub New(ByVal _ParameterInfo As CParameterInfo)
        '// この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '// InitializeComponent() 呼び出しの後で初期化処理を追加します。
        myInit(_ParameterInfo)
    End Sub
#End Region

#Region "メンバープロパティー定義"

    '----------------------------------------------------------------------
    '   プロパティ定義
    '----------------------------------------------------------------------
#Region "表示設定するデータプロパティー(SendMode, DeviceType)"

    '送信モード取得/設定
    Public Property SendMode() As SendModeType
        Get
            Return Me.mySendMode
        End Get
        Set(ByVal Value As SendModeType)
            ' The radios are refreshed here so that the display and the returned value agree.
            Me.mySendMode = Value
            ' Checking a radio here raises its CheckedChanged handler, which runs updateData and
            ' rewrites both fields from the radios, so the radios must already agree with both
            ' fields.
            Call updateDisplay()
            Call updateEnableDisable()
        End Set
    End Property

    '機種タイプ取得/設定
    Public Property DeviceType() As TargetModelType
        Get
            Return Me.myDeviceType
        End Get
        Set(ByVal Value As TargetModelType)
            ' The device type is stored even while fax is selected; the model group is only
            ' disabled, so the getter still returns the last type set.
            Me.myDeviceType = Value
            Call updateDisplay()
            Call updateEnableDisable()
        End Set
    End Property
#End Region

#End Region

#Region "ダイアログ初期化処理"

    '----------------------------------------------------------------------
    '   ダイアログ初期化函数
    '----------------------------------------------------------------------
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)

        ' Stored before SetFormStyle because its HelpFolderPath is read in that call.
        Me.myParameterInfo = _ParameterInfo

        ' Passes the OK and Cancel buttons, the tooltip and the help provider together with the
        ' help folder taken from the parameter info.
        Library.CFormUtility.SetFormStyle( _
                           Me, _
                           CFormUtility.FormSizeType.Size_480_360, _
                           btnOK, _
                           btnCancel, _
                           Nothing, _
                           ToolTip1, _
                           HelpProvider1, _
                           Me.myParameterInfo.HelpFolderPath, _
                           True, _
                           False, _
                           True _
                           )

        'クラス内データとコントロールからの表示を同期する
        Call updateDisplay()

        'コントロールの状態を変更する
        Call updateEnableDisable()

    End Sub

#End Region

#Region "コントロール表示更新処理"

    '----------------------------------------------------------------------
    '   内部変数をコントロールに反映函数
    '----------------------------------------------------------------------
    Private Sub updateDisplay()
        '送信モード
        '  -  ラジオボタンに適用
        If mySendMode = SendModeType.Fax Then
            ' Any value other than Fax, including SIPFax, lands here; for example, SendMode =
            ' SIPFax checks rdoSipFax_Acs, and updateEnableDisable then enables the model group.
            rdoFax_Acs.Checked = True
        Else
            rdoSipFax_Acs.Checked = True
        End If
        '機種タイプ
        '  -  ラジオボタンに適用
        If myDeviceType = TargetModelType.Color Then
            ' Only Color checks the colour radio; every other model value shows as monochrome.
            rdoDeviceTypeColor_Acs.Checked = True
        Else
            rdoDeviceTypeMono_Acs.Checked = True
        End If
    End Sub

#End Region

#Region "コントロール状態を更新する処理"

    '----------------------------------------------------------------------
    '   コントロール状態更新処理
    '----------------------------------------------------------------------
    Private Sub updateEnableDisable()
        'ファクス選択時のに機種選択の使用可否
        If Me.rdoFax_Acs.Checked Then
            '使用不可
            Me.grpDeviceTypeSelect.Enabled = False
        Else
            '使用可
            Me.grpDeviceTypeSelect.Enabled = True
        End If

    End Sub

#End Region

#Region "GUIイベントハンドラー処理"

    '----------------------------------------------------------------------
    '   イベントハンドラー定義
    '----------------------------------------------------------------------
    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        ' Both send-mode radios have handlers, so one switch can run this pair twice, once for
        ' each radio; updateData reads only the current radio states, so each run writes the
        ' fields from whatever the radios show at that moment.
        Call updateData()
        Call updateEnableDisable()
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    ''' <summary>
    ''' The monochrome radio has no handler; if both model radios share one container, choosing
    ''' monochrome clears this radio and raises this event instead.
    ''' </summary>
    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub
    ''' <summary>
    ''' Each field comes from a single radio: colour unchecked gives Monochrome, and fax unchecked
    ''' gives SIPFax, whatever the partner radio shows.
    ''' </summary>
    Private Sub updateData()
        '送信モード
        If Me.rdoFax_Acs.Checked Then
            mySendMode = SendModeType.Fax
        Else
            mySendMode = SendModeType.SIPFax
        End If
        '機種タイプ
        If Me.rdoDeviceTypeColor_Acs.Checked Then
            myDeviceType = TargetModelType.Color
        Else
            myDeviceType = TargetModelType.Monochrome
        End If

    End Sub


    '----------------------------------------------------------------------
    '   ヘルプのクリックイベント
    '----------------------------------------------------------------------
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help through the same HelpProvider1 that was set up in myInit.
        Library.CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub


#End Region


End Class
End Namespace
