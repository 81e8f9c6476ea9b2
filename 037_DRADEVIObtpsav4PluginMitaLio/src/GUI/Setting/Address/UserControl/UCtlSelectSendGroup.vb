' Two radio buttons choose between the Scan and Fax send groups, which map to and from the strings
' "Scan" and "Fax". Whenever a button becomes checked, whether by the user or through ObjectToGUI,
' SendGroupChanged is raised with the matching SendGroupType so the host can react. The two
' Enabled properties let the host disable either choice.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace GUI.Setting.Address.UserControl

    ''' <summary>送信グループコントロール</summary>
    Public Class UCtlSelectSendGroup
        Inherits System.Windows.Forms.UserControl

#Region " windows のフォーム デザイナで生成されたコード "

        Public Sub New()
            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

        End Sub

#End Region

#Region " メンバの変数定義 "

        ''' <summary>
        ''' 送信グループ変更時のデリゲート
        ''' </summary>
        Public Delegate Sub SendGroupEventHandler(ByVal sendGroupType As Device.Common.CEnumDefine.SendGroupType)

        ''' <summary>
        ''' 送信グループ変更時のイベント
        ''' </summary>
        Public Event SendGroupChanged As SendGroupEventHandler

#End Region

#Region " PUBLIC メソッド "

        ''' <summary>
        '''  内部クラスの値を→GUIに移送するメソッド
        ''' </summary>
        ''' <param name="strSendGroup">送信先グループの内部クラスの値</param>
        Public Sub ObjectToGUI(ByVal strSendGroup As String)

            ' Any value other than "Scan" or "Fax" leaves both buttons as they were.
            Select Case strSendGroup
                Case "Scan"
                    ' Setting Checked here fires the CheckedChanged handlers below, so loading a
                    ' value that changes the state also raises SendGroupChanged.
                    rdoScanGroup_Acs.Checked = True
                    rdoFaxGroup_Acs.Checked = False
                Case "Fax"
                    rdoScanGroup_Acs.Checked = False
                    rdoFaxGroup_Acs.Checked = True
            End Select
        End Sub

        ''' <summary>
        ''' GUI→内部クラスの値に移送後表示を行うメソッド
        ''' </summary>
        ''' <param name="strSendGroup">送信先グループの内部クラスの値</param>
        Public Sub GUIToObject(ByRef strSendGroup As String)
            ' Anything but Scan being checked, including neither button checked, yields "Fax".
            If rdoScanGroup_Acs.Checked = True Then
                strSendGroup = "Scan"
            Else
                strSendGroup = "Fax"
            End If
        End Sub

        ''' <summary>
        ''' コントロール内のコンポーネント初期化処理
        ''' </summary>
        ''' <param name="objToolTip">ツールチップ</param>
        Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip)
            ' Both buttons are set up with the caller's ToolTip through CRadioButton.InitControl.
            Call CRadioButton.InitControl(rdoScanGroup_Acs, objToolTip)
            Call CRadioButton.InitControl(rdoFaxGroup_Acs, objToolTip)

        End Sub

#End Region

#Region " check changedイベント "

        ''' <summary>
        ''' 送信グループ変更時のデリゲートイベント起動処理
        ''' </summary>
        ''' <param name="blnChecked">チェック状態</param>
        ''' <param name="objSendGroupType">送信グループ区分</param>
        Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendGroupType As Device.Common.CEnumDefine.SendGroupType)
            ' CheckedChanged fires for the button turned off as well as the one turned on; passing
            ' on only the checked one means a switch raises SendGroupChanged once, with the new
            ' type.
            If blnChecked Then
                RaiseEvent SendGroupChanged(objSendGroupType)
            End If
        End Sub

        ''' <summary>ファクスラジオボタン変更イベント</summary>
        Private Sub rdoFaxGroup_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFaxGroup_Acs.CheckedChanged
            ' The Fax button maps to SendGroupType.FAX, and the scan handler below maps to
            ' SendGroupType.Scan.
            Call DoCheckChangedEvent(rdoFaxGroup_Acs.Checked, Device.Common.CEnumDefine.SendGroupType.FAX)
        End Sub

        ''' <summary>スキャンラジオボタン変更イベント</summary>
        Private Sub rdoScanGroup_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoScanGroup_Acs.CheckedChanged
            Call DoCheckChangedEvent(rdoScanGroup_Acs.Checked, Device.Common.CEnumDefine.SendGroupType.Scan)
        End Sub

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' スキャングループが有効/無効かを指定します。
        ''' </summary>
        Public Property ScanGroupEnabled() As Boolean
            Get
                Return rdoScanGroup_Acs.Enabled
            End Get
            Set(ByVal value As Boolean)
                ' Disabling does not clear Checked, so GUIToObject still reports a button that is
                ' checked but disabled.
                rdoScanGroup_Acs.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' ファクスグループが有効/無効かを指定します。
        ''' </summary>
        Public Property FaxGroupEnabled() As Boolean
            Get
                Return rdoFaxGroup_Acs.Enabled
            End Get
            Set(ByVal value As Boolean)
                rdoFaxGroup_Acs.Enabled = value
            End Set
        End Property

#End Region

    End Class

End Namespace
