' Lets the user pick the fax destination type used at import (plain fax or SIP fax) and the
' partner device model (colour or monochrome). Both choices live in private fields. Setting
' SendMode or DeviceType writes the field, pushes it into the radio buttons and refreshes which
' controls are enabled. Going the other way, the radio-button handlers copy the checked state back
' into the fields. The device-type group is editable only while the plain fax button is unchecked.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace GUI.Main.Controls
Public Class FFaxOptionSetting

#Region "メンバー変数"
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' These defaults mean a freshly opened form shows plain fax with the device-type group
    ''' disabled.
    ''' </summary>
    Private mySendMode As CEnumDefine.SendModeType = CEnumDefine.SendModeType.Fax
    Private myDeviceType As CEnumDefine.TargetModelType = CEnumDefine.TargetModelType.Monochrome
#End Region

    ''' <summary>
    ''' InitializeComponent must run before myInit, because myInit touches the buttons and group box
    ''' it creates.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo)
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_ParameterInfo)
    End Sub

    ''' <summary>
    ''' インポート時のファクス宛先種別を取得・設定します。
    ''' </summary>
    ''' <value>ファクス宛先種別</value>
    Public Property SendMode() As CEnumDefine.SendModeType
        Get
            Return mySendMode
        End Get
        Set(ByVal value As CEnumDefine.SendModeType)
            ' The radio buttons are refreshed to match the new value.
            mySendMode = value
            ' The enable state is read from the radio buttons, not the field, so the display has
            ' to be updated first.
            updateDisplay()
            updateEnableDisable()
        End Set
    End Property

    ''' <summary>
    ''' インポート時の相手先機種を取得・設定します。
    ''' </summary>
    ''' <value>相手先機種</value>
    Public Property DeviceType() As CEnumDefine.TargetModelType
        Get
            Return myDeviceType
        End Get
        Set(ByVal value As CEnumDefine.TargetModelType)
            myDeviceType = value
            updateDisplay()
            updateEnableDisable()
        End Set
    End Property

    ''' <summary>
    ''' 画面の初期化を行います。
    ''' </summary>
    ''' <param name="_ParameterInfo">パラメーター</param>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        ' This is stored before the style call because that call reads its HelpFolderPath.
        myParameterInfo = _ParameterInfo

        'フォームのデフォルトのスタイルを設定
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, _
                                        btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                        myParameterInfo.HelpFolderPath, True, False, True)

        updateDisplay()
        updateEnableDisable()
    End Sub

    ''' <summary>
    ''' 画面表示を更新します。
    ''' </summary>
    Private Sub updateDisplay()
        '送信モードの更新
        If mySendMode = CEnumDefine.SendModeType.Fax Then
            rdoFax_Acs.Checked = True
        Else
            ' Any send mode other than Fax, such as SipFax, checks the SIP fax button.
            rdoSipFax_Acs.Checked = True
        End If

        ' Any model type other than Color is shown as monochrome.
        If myDeviceType = CEnumDefine.TargetModelType.Color Then
            rdoDeviceTypeColor_Acs.Checked = True
        Else
            rdoDeviceTypeMono_Acs.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' 各コントロールの有効無効、表示、非表示を更新します。
    ''' </summary>
    Private Sub updateEnableDisable()
        ' With Fax checked, the group is disabled so the model cannot be changed; with SIP fax
        ' checked, it is enabled. The stored device type is kept either way.
        If rdoFax_Acs.Checked Then
            grpDeviceTypeSelect.Enabled = False
        Else
            grpDeviceTypeSelect.Enabled = True
        End If
    End Sub

#Region "コントロールイベント"
    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        updateData()
        updateEnableDisable()
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        updateData()
        updateEnableDisable()
    End Sub

    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
        updateData()
        updateEnableDisable()
    End Sub

    ''' <summary>
    ''' 格納している値を更新します。
    ''' </summary>
    Private Sub updateData()
        '送信モードの設定
        If rdoFax_Acs.Checked Then
            ' Both fields are rebuilt from the buttons. For example, SIP fax plus colour checked
            ' gives SipFax and Color; without colour checked, the type falls back to Monochrome.
            mySendMode = CEnumDefine.SendModeType.Fax
        Else
            mySendMode = CEnumDefine.SendModeType.SipFax
        End If

        'デバイスタイプの設定
        If rdoDeviceTypeColor_Acs.Checked Then
            myDeviceType = CEnumDefine.TargetModelType.Color
        Else
            myDeviceType = CEnumDefine.TargetModelType.Monochrome
        End If

    End Sub
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Help opens through the same HelpProvider1 that the form style setup was given.
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
