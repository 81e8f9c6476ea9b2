' Shows a dialog for choosing between fax and SIP fax sending and, for SIP fax only, between a
' colour and a monochrome device. Two fields hold the choices. updateDisplay pushes them onto the
' radio buttons, and the CheckedChanged handlers read the radios back into the fields through
' updateData. updateEnableDisable runs after each change and disables the device-type group while
' plain fax is selected.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace GUI.Main.Controls

    ''' <summary>
    ''' ファクス宛先オプション設定ダイアログクラス
    ''' </summary>
    Partial Public Class FFaxOptionSetting
        Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナーで生成されたコード "

        ''' <summary>
        ''' The parameter object must not be Nothing, because myInit reads its help folder path.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo)
            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナーで必要です。
            InitializeComponent()

            'InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit(_ParameterInfo)
        End Sub

#End Region
        ''' <summary>
        ''' Kept for the help folder path used when the form style is set.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' These defaults are shown until a caller sets the properties: fax, with the device-type
        ''' group disabled.
        ''' </summary>
        Private mySendMode As SendModeType = SendModeType.Fax
        Private myDeviceType As TargetModelType = TargetModelType.Monochrome


        ''' <summary>
        ''' Setting this also refreshes the radios, so the display and the returned value agree.
        ''' </summary>
        Public Property SendMode() As SendModeType
            Get
                Return (mySendMode)
            End Get
            Set(ByVal value As SendModeType)
                mySendMode = value
                updateDisplay()
                updateEnableDisable()
            End Set
        End Property

        ''' <summary>
        ''' Works like SendMode: setting it redraws the radios and the group's enabled state.
        ''' </summary>
        Public Property DeviceType() As TargetModelType
            Get
                Return (myDeviceType)
            End Get
            Set(ByVal value As TargetModelType)
                myDeviceType = value
                updateDisplay()
                updateEnableDisable()
            End Set
        End Property


        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)

            myParameterInfo = _ParameterInfo

            ' フォーム設定
            CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

            ' Runs after InitializeComponent so that the radios exist, then draws the defaults
            ' onto them.
            updateDisplay()
            updateEnableDisable()

        End Sub

        Private Sub updateDisplay()
            ' Setting Checked raises CheckedChanged, whose handler calls updateData and reads
            ' every radio back into the fields.
            If mySendMode = SendModeType.Fax Then
                rdoFax_Acs.Checked = True
            Else
                rdoSipFax_Acs.Checked = True
            End If
            If myDeviceType = TargetModelType.Color Then
                rdoDeviceTypeColor_Acs.Checked = True
            Else
                rdoDeviceTypeMono_Acs.Checked = True
            End If
        End Sub

        Private Sub updateEnableDisable()
            ' Device type matters only for SIP fax, so the group is disabled for plain fax. The
            ' stored device type is kept, not reset.
            If rdoFax_Acs.Checked = True Then
                grpDeviceTypeSelect.Enabled = False
            Else
                grpDeviceTypeSelect.Enabled = True
            End If
        End Sub

        Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
            updateData()
            updateEnableDisable()
        End Sub

        Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
            updateData()
            updateEnableDisable()
        End Sub

        Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
            updateData()
            updateEnableDisable()
        End Sub

        ''' <summary>
        ''' Sets both fields from the radios. For example, SIP fax with the colour radio checked
        ''' gives SipFax and Color.
        ''' </summary>
        Private Sub updateData()
            If rdoFax_Acs.Checked Then
                mySendMode = SendModeType.Fax
            Else
                mySendMode = SendModeType.SipFax
            End If
            ' Colour is stored as Color; any other state, including neither radio checked,
            ' gives Monochrome.
            If rdoDeviceTypeColor_Acs.Checked Then
                myDeviceType = TargetModelType.Color
            Else
                myDeviceType = TargetModelType.Monochrome
            End If
        End Sub

        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' Opens help through the provider that myInit set up with the help folder.
            CFormUtility.DoShowHelp(Me, HelpProvider1)
        End Sub
    End Class

End Namespace
