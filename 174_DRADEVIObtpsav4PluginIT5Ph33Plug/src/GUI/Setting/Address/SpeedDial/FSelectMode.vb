' A modal dialog for choosing the send mode and the target model of one abbreviated (speed dial)
' address entry. The constructor stores the parameter and device info, styles the form,
' initialises both child controls and subscribes to send mode changes. The caller must set
' EditAbbr between construction and showing, because Load copies that object's values into the
' controls. OK writes the control values back into the same object and closes with OK. Cancel and
' Alt+F4 close without touching it. The target model control is enabled only for the two network
' fax send modes.
Namespace GUI.Setting.Address.SpeedDial
Partial Public Class FSelectMode
    '--------------------------------------------------------------------------------
    '　概要　：　機能実行介して呼ばれるConstracter
    '　引数　：　ARG1 - in :   Object Type CParameterInfo パラメータ情報
    '　　　　：　ARG2 - in :   Object Type CDeviceクラス
    '　戻り値：　無し
    '--------------------------------------------------------------------------------
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV67.CDevice)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' myInit reads MessageBoxTitle and HelpFolderPath from _ParameterInfo straight away, so a
        ' Nothing parameter object fails here during construction.
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

    '--------------------------------------------------------------------------------
    '　機能：　IT5Ph33Pluginが呼出し元のアイテムを表すメンバ変数
    '　引数：　In:無し
    '　　　：
    '　戻値：　Object Type CParameterInfo
    '--------------------------------------------------------------------------------
    Private myParameterInfo As CParameterInfo
    '--------------------------------------------------------------------------------
    '　機能：　対象デバイスの情報
    '　引数：　In:無し
    '　　　：
    '　戻値：　Object Type CDeviceクラス
    '--------------------------------------------------------------------------------
    Private myDeviceInfo As DataObjectV67.CDevice
    '--------------------------------------------------------------------------------
    '　機能：　メッセージを表示するときに使用するメッセージボックス
    '　引数：　In:無し
    '　　　：
    '　戻値：　Library.CMessageBox
    '--------------------------------------------------------------------------------
    Private myMessageBox As Library.CMessageBox
    '--------------------------------------------------------------------------------
    '　機能：　機能実行ごとに呼出元から渡される入力情報を表すオブジェクト
    '　引数：　In:無し
    '　　　：
    '　戻値：　DataObjectV67.Device.Address.CAbbr
    '--------------------------------------------------------------------------------
    Private myEditAbbr As DataObjectV67.Device.Address.CAbbr
    'オリジナルのAbbr情報
    Private myOriginalAbbr As DataObjectV67.Device.Address.CAbbr
    '--------------------------------------------------------------------------------
    '　機能：　機能実行ごとに呼出元から渡される入力情報を表すオブジェクト
    '　引数：　Out:無し
    '　　　：　In:DataObjectV67.Device.Address.CAbbr
    '　戻値：　無し
    '--------------------------------------------------------------------------------
    Public Property EditAbbr() As DataObjectV67.Device.Address.CAbbr
        Get
            ' Returns the same instance the caller assigned, so edits made on OK are visible
            ' through the caller's own reference.
            Return myEditAbbr
        End Get
        Set(ByVal value As DataObjectV67.Device.Address.CAbbr)
            ' This must be assigned before the form loads, since ObjectToGUI dereferences it with
            ' no Nothing check.
            myEditAbbr = value
        End Set
    End Property

    '初期化
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV67.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        'メッセージタイトル設定
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        'コントロールの初期化処理
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)
        InitControl()

        ' From here on, each send mode change raised by the control re-runs the enable rule for
        ' the target model control.
        AddHandler Me.ctlSendMode.SendModeChanged, AddressOf Me.mySendModeChanged
    End Sub

    'オブジェクトの値をコントロールに反映します。
    Private Sub ObjectToGUI()
        With Me.myEditAbbr
            Me.ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)
            Me.ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)
            ' Applies the enable rule directly for the send mode that was loaded, so the initial
            ' state does not depend on the control raising its change event.
            mySendModeChanged(.WhatIsMySendMode())
        End With
    End Sub

    'オブジェクトを更新します。
    Private Sub GUIToObject(ByRef objEditAbbr As DataObjectV67.Device.Address.CAbbr)
        With objEditAbbr
            ' Both values are written into the object passed in, changing it in place. The ByRef
            ' parameter itself is never reassigned.
            Me.ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)
            ' The model is written back even when the target model control is disabled, so the
            ' object keeps whatever value that control holds.
            Me.ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)
        End With
    End Sub

    'コントロール初期化.
    Private Sub InitControl()
        Me.ctlSendMode.InitControl(ToolTip1)
        Me.ctlTargetModel.InitControl(ToolTip1)

        'パステキスト入力の可不可18/09/13
        ctlSendGroup_SetEnable()
    End Sub

#Region "フォームロード"
    Private Sub FSelectMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so the object displayed is whatever EditAbbr held when
        ' the dialog was shown.
        ObjectToGUI()
    End Sub
#End Region

#Region "現在押されているキーフックする"
    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is routed through the Cancel button, so closing from the keyboard gives Cancel
        ' and skips GUIToObject.
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            btnCancel.PerformClick()
        End If
    End Sub
#End Region

#Region "［OK］ボタンクリック"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Controlの値をオブジェクトに反映
        GUIToObject(myEditAbbr)

        ' On a modal form, setting DialogResult closes it. This comes after the object update, so
        ' an OK result always means the object was already written.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region "［Cancel］ボタンクリック"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

    ''////////**********追加ここから 08.12.11 
#Region "送信区分が変わった"
    Private Sub mySendModeChanged(ByVal sendModeType As DataObjectV67.Device.Common.CEnumDefine.SendModeType)
        Select Case sendModeType
            ' For example, NetworkFax_SIP or NetworkFax_IPAddress enables model selection, and
            ' every other send mode disables it.
            Case DataObjectV67.Device.Common.CEnumDefine.SendModeType.NetworkFax_SIP, DataObjectV67.Device.Common.CEnumDefine.SendModeType.NetworkFax_IPAddress
                ctlTargetModel.Enabled = True
            Case Else
                ctlTargetModel.Enabled = False
        End Select
    End Sub
#End Region
    ''////////**********追加ここまで 08.12.11

#Region "ヘルプ選択"
    Private Sub lnkHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkHelp.Click
        ' Help is shown through the shared HelpProvider1 that SetFormStyle configured in myInit
        ' with the help folder path.
        Library.CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub
#End Region
End Class
End Namespace
