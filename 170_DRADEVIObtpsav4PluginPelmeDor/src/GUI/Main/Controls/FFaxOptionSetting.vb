' Lets the user choose fax or SIP fax sending and, for SIP fax, a colour or monochrome device,
' keeping two fields and two radio-button pairs in step. Values set through SendMode or DeviceType
' flow into the radios through updateDisplay. User clicks flow back into the fields through
' updateData in the CheckedChanged handlers. Either way, updateEnableDisable then disables the
' device-type group while Fax is checked. The constructor runs InitializeComponent before myInit
' because myInit styles and reads the controls.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Main.Controls
Public Class FFaxOptionSetting
    'コンストラクタ
    'パラメータ
    '  _ParameterInfo：親フォームから受け取るパラメータを保持したオブジェクト
    Public Sub New(ByVal _ParameterInfo As CParameterInfo)
        InitializeComponent()
        Me.myInit(_ParameterInfo)
    End Sub

    ''' <summary>
    ''' Kept for the form's lifetime; myInit passes its HelpFolderPath to SetFormStyle.
    ''' </summary>
    Private myParameterInfo As CParameterInfo

    ''' <summary>
    ''' Defaults to Fax and Monochrome until a property setter or a radio click changes them.
    ''' </summary>
    Private mySendMode As DataObjectV62.Device.Common.CEnumDefine.SendModeType = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Fax
    Private myDeviceType As DataObjectV62.Device.Common.CEnumDefine.TargetModelType = DataObjectV62.Device.Common.CEnumDefine.TargetModelType.Monochrome

    ''' <summary>
    ''' Setting a radio in updateDisplay raises CheckedChanged when its state changes, so the
    ''' handlers may rewrite both fields from the current radios.
    ''' </summary>
    Public Property SendMode() As DataObjectV62.Device.Common.CEnumDefine.SendModeType
        Get
            Return mySendMode
        End Get
        Set(ByVal Value As DataObjectV62.Device.Common.CEnumDefine.SendModeType)
            mySendMode = Value
            Call Me.updateDisplay()
            Call Me.updateEnableDisable()
        End Set
    End Property

    Public Property DeviceType() As DataObjectV62.Device.Common.CEnumDefine.TargetModelType
        Get
            Return myDeviceType
        End Get
        Set(ByVal Value As DataObjectV62.Device.Common.CEnumDefine.TargetModelType)
            myDeviceType = Value
            Call Me.updateDisplay()
            Call Me.updateEnableDisable()
        End Set
    End Property

    'フォーム読み込み時処理
    'パラメータ
    '  _ParameterInfo：親フォームから受け取るパラメータを保持したオブジェクト
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        ' Stored first, because the next call reads HelpFolderPath from this field.
        Me.myParameterInfo = _ParameterInfo

        'フォームのスタイルの設定
        'フォームの外観とサイズの設定
        Library.CFormUtility.SetFormStyle( _
            Me _
            , Library.CFormUtility.FormSizeType.Size_480_360 _
            , btnOK _
            , btnCancel _
            , Nothing _
            , ToolTip1 _
            , HelpProvider1 _
            , Me.myParameterInfo.HelpFolderPath, True, False, True)

        ' Shows the default field values on the radios, then sets the group's initial enabled
        ' state.
        Call Me.updateDisplay()
        Call Me.updateEnableDisable()
    End Sub

    Private Sub updateDisplay()
        If mySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Fax Then
            Me.rdoFax_Acs.Checked = True
        Else
            Me.rdoSipFax_Acs.Checked = True
        End If

        ' Any value other than Color is shown as Mono.
        If myDeviceType = DataObjectV62.Device.Common.CEnumDefine.TargetModelType.Color Then
            Me.rdoDeviceTypeColor_Acs.Checked = True
        Else
            Me.rdoDeviceTypeMono_Acs.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the radio rather than mySendMode, so the state follows the latest click even before
    ''' updateData runs.
    ''' </summary>
    Private Sub updateEnableDisable()

        'ファクス区分選択。
        If Me.rdoFax_Acs.Checked Then
            Me.grpDeviceTypeSelect.Enabled = False
        Else
            Me.grpDeviceTypeSelect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' WinForms raises this event on both checking and unchecking, so one click between Fax and SIP
    ''' fax can run updateData twice with the same result.
    ''' </summary>
    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
        Call updateData()
        Call updateEnableDisable()
    End Sub

    ''' <summary>
    ''' Rebuilds both fields from the radios: Fax unchecked means SIPFax, and Colour unchecked means
    ''' Monochrome. For example, SIP fax with Colour checked gives SIPFax and Color.
    ''' </summary>
    Private Sub updateData()
        'ファクス区分。
        If Me.rdoFax_Acs.Checked Then
            mySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Fax
        Else
            mySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.SIPFax
        End If

        'デバイスタイプ。
        If Me.rdoDeviceTypeColor_Acs.Checked Then
            ' Colour maps to Color and Mono maps to Monochrome.
            myDeviceType = DataObjectV62.Device.Common.CEnumDefine.TargetModelType.Color
        Else
            ' Also chosen while the group is disabled in Fax mode, so myDeviceType keeps whatever
            ' the radios last showed.
            myDeviceType = DataObjectV62.Device.Common.CEnumDefine.TargetModelType.Monochrome
        End If
    End Sub

    'ヘルプリンククリック時処理
    'パラメータ
    '  sender：イベント発生元 
    '  e：イベントパラメータ 
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        'ヘルプ表示処理
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub

End Class
End Namespace
