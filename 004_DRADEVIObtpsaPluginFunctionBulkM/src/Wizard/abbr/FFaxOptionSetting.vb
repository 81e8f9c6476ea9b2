' Shows a small dialog where the user picks the send mode (fax or SIP fax) and the device type
' (colour or monochrome), and keeps the choice in two fields exposed as properties. The caller
' sets the properties before the form loads, and Load copies them onto the radio buttons. Each
' radio button change then reads both groups back into the fields through updateData. The
' device-type group is enabled only while SIP fax is selected.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.abbr

    Partial Public Class FFaxOptionSetting
        Inherits Form

#Region " Windows フォーム デザイナによって生成されたコード "

        Public Sub New()
            MyBase.New()

            'この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()
            ' Runs after InitializeComponent because the localized resources are applied to
            ' controls and tooltips that must already exist.
            myInit()
        End Sub

#End Region

#Region "Property"
        'アクリル用
        Private mySendMode As CEnumDefine.SendModeType = CEnumDefine.SendModeType.Fax
        'アクリル用
        Private myDeviceType As CEnumDefine.TargetModelType = CEnumDefine.TargetModelType.Monochrome

        ''' <summary>
        ''' The setter only stores the value and does not touch the radio buttons, so it must be set
        ''' before Load runs updateDisplay.
        ''' </summary>
        Public Property SendMode() As CEnumDefine.SendModeType
            Get
                Return mySendMode
            End Get
            Set(ByVal Value As CEnumDefine.SendModeType)
                mySendMode = Value
            End Set
        End Property
        Public Property DeviceType() As CEnumDefine.TargetModelType
            Get
                Return myDeviceType
            End Get
            Set(ByVal Value As CEnumDefine.TargetModelType)
                myDeviceType = Value
            End Set
        End Property

#End Region

#Region " Function "
        Private Sub myInit()

            '各国語対応
            CResourceUtility.SetResource(Me, Me.ToolTip1)

        End Sub

        Private Sub updateDisplay()
            'アクリル用
            Dim savedDeviceType As CEnumDefine.TargetModelType = myDeviceType
            Select Case mySendMode
                Case CEnumDefine.SendModeType.Fax
                    rdoFax_Acs.Checked = True
                ' Any mode other than Fax, including SipFax, shows the SIP fax button.
                Case Else
                    rdoSipFax_Acs.Checked = True
            End Select

            Select Case savedDeviceType
                Case CEnumDefine.TargetModelType.Color
                    rdoDeviceTypeColor_Acs.Checked = True
                Case Else
                    rdoDeviceTypeMono_Acs.Checked = True
            End Select

        End Sub

        Private Sub updateEnableDisable()
            'アクリル用
            If rdoFax_Acs.Checked Then
                ' Device type can only be chosen for SIP fax, so the group is locked while plain
                ' fax is selected.
                grpDeviceTypeSelect.Enabled = False
            Else
                grpDeviceTypeSelect.Enabled = True
            End If
        End Sub

#End Region

#Region " Event "
        'アクリル用
        Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
            updateData()
            updateEnableDisable()
        End Sub
        'アクリル用
        Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
            updateData()
            updateEnableDisable()
        End Sub
        'アクリル用
        Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
            ' The monochrome button has no handler of its own. CheckedChanged also fires when this
            ' button is unchecked, so it covers a switch either way.
            updateData()
            updateEnableDisable()
        End Sub
        'アクリル用
        Private Sub updateData()
            ' Both groups are read again on every call, so the fields always match the buttons
            ' after any change.
            If rdoFax_Acs.Checked Then
                mySendMode = CEnumDefine.SendModeType.Fax
            Else
                mySendMode = CEnumDefine.SendModeType.SipFax
            End If
            If rdoDeviceTypeColor_Acs.Checked Then
                myDeviceType = CEnumDefine.TargetModelType.Color
            Else
                myDeviceType = CEnumDefine.TargetModelType.Monochrome
            End If
        End Sub

        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpNavigator(Me), HelpProvider1.GetHelpKeyword(Me))
        End Sub

        Private Sub FFaxOptionSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'システムによって変わるフォントサイズに対応
            CUtil.InitFormStyle(Me)
            ' The help file path is built from the application's start folder, so it depends on
            ' the plugin layout under that folder.
            Me.HelpProvider1.HelpNamespace = Application.StartupPath & "\plugins\PSDA\runtime\Help\AdminToolHelp.chm"
            ' Display is set before enablement, because updateEnableDisable reads the fax button's
            ' state.
            updateDisplay()
            updateEnableDisable()
        End Sub

#End Region

    End Class

End Namespace
