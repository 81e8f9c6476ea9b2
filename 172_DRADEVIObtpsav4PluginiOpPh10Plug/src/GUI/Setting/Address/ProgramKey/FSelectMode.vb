' A dialog for picking the send mode and the target machine model of a program key, with the data
' object and plugin namespaces chosen by the compile-time plugin symbol. Construction stores the
' parameter and device info, styles the form, enables only the send modes the device supports and
' applies a default mode. The caller must assign EditProgramKey before showing the form, because
' Load copies that key's send mode and model into the two user controls. On OK the control values
' are written back into the same key, derived scan/fax items get defaults, and the dialog returns
' OK, while Cancel leaves the key unchanged. Which target models can be chosen follows the send
' mode: only SIP fax and IP address fax can unlock color and mono, and every other mode forces
' mono with both choices disabled.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#End If

Namespace GUI.Setting.Address.ProgramKey
Public Class FSelectMode

#Region "Member"

    ''' <summary>
    ''' Supplies the message box title, the help folder and the IsSupport* checks that decide which
    ''' send modes are offered and which one is the default.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' The device whose capabilities the IsSupport* checks test; on IT5PH33 builds its IsA4Device
    ''' also feeds the defaults applied on OK.
    ''' </summary>
    Private myDeviceInfo As CDevice
    Private myMessageBox As Library.CMessageBox
    Private myEditProgramKey As CProgramKey

#End Region

#Region "Constructor"

    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        '
        ' Windows フォーム デザイナ サポートに必要です。
        '
        InitializeComponent()

        ' Runs after InitializeComponent because myInit uses the controls the designer creates.
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        ' Sizes the form to 600x440 and wires the OK/Cancel buttons, tooltip and help provider to
        ' the parameter info's help folder.
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        Call InitControl()

        ' The handler is attached only after InitControl, so any change raised while the defaults
        ' are applied does not come through this event; SetDefault updates the target model
        ' itself.
        AddHandler ctlSendMode.SendModeChanged, AddressOf ctlSendMode_Changed
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Must be set before the form loads, since ObjectToGUI and btnOK_Click both dereference it
    ''' without a Nothing check.
    ''' </summary>
    Public Property EditProgramKey() As CProgramKey
        Get
            Return myEditProgramKey
        End Get
        Set(ByVal value As CProgramKey)
            myEditProgramKey = value
        End Set
    End Property

#End Region

#Region "Private Method"

    Private Sub ObjectToGUI()
        With EditProgramKey
            ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)
            ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)
            SetDefault()
        End With
    End Sub

    ''' <summary>
    ''' btnOK_Click passes the field itself, so the edit lands on the same object the caller
    ''' supplied through EditProgramKey.
    ''' </summary>
    Private Sub GUIToObject(ByRef objEditProgramKey As CProgramKey)
        With objEditProgramKey
            ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)
            ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)
        End With
    End Sub

    Private Sub InitControl()

        ctlSendMode.InitControl(ToolTip1)
        ctlTargetModel.InitControl(ToolTip1)
        ' Both this and SetDefault use the same IsSupport* tests, so SetDefault only ever checks a
        ' mode that has just been enabled, falling back to speed dial.
        ctlSendMode_SetEnable()
        Call SetDefault()
    End Sub

#End Region

    Private Sub FSelectMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ObjectToGUI()
    End Sub

    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 goes through the Cancel button so that closing this way yields
        ' DialogResult.Cancel, exactly like a click.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            btnCancel.PerformClick()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Read the controls first so the default filler below works on the user's chosen mode and
        ' model.
        Call GUIToObject(myEditProgramKey)

        '派生項目にデフォルト値を設定
#If IT5PH33PLUGIN Then
        ' IT5PH33 builds also pass whether the device is A4, which the default filler needs there.
        Call Utility.CProgramKey.SetDefaultValue_ScanFax(myEditProgramKey, myDeviceInfo.IsA4Device)
#Else
        Call Utility.CProgramKey.SetDefaultValue_ScanFax(myEditProgramKey)
#End If

        '画面 Form 閉じる。
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '画面 Form 閉じる。
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SetDefault()
        ' Checks run in priority order Fax, SIP fax, IP address fax, I-Fax, speed dial; for
        ' example a device supporting both SIP fax and I-Fax defaults to SIP fax.
        If myParameterInfo.IsSupportFax(myDeviceInfo, "") Then
            '宛先区分:Fax
            ctlSendMode.rdoFax_Acs.Checked = True
            '相手先機種:Color無効 Mono有効
            ctlTargetModel.ColorEnabled = False
            ' Mono is checked before the group is disabled, so the locked-out control still holds
            ' mono as its value.
            ctlTargetModel.rdoMono_Acs.Checked = True
            ctlTargetModel.MonoEnabled = False
        ElseIf myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
            '宛先区分:SIP FAX
            ctlSendMode.rdoSipFax_Acs.Checked = True
            '相手先機種 設定
            ctlSendMode_Changed(CEnumDefine.SendModeType.SIPFAX)
        ElseIf myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) Then
            '宛先区分:IP ADDRESS FAX
            ctlSendMode.rdoIPAddressFax_Acs.Checked = True
            '相手先機種 設定
            ctlSendMode_Changed(CEnumDefine.SendModeType.IPAddressFax)
        ElseIf myParameterInfo.IsSupportIfax(myDeviceInfo) Then
            '宛先区分:I-Fax
            ctlSendMode.rdoIfax_Acs.Checked = True
            '相手先機種 設定
            ctlSendMode_Changed(CEnumDefine.SendModeType.IFAX)
        Else
            'スピードダイアル宛先/グループ宛先
            ctlSendMode.rdoSpeedDial_Acs.Checked = True
            '相手先機種 設定
            ctlSendMode_Changed(CEnumDefine.SendModeType.Abbr)
        End If

    End Sub

    ''' <summary>
    ''' Offers only the send modes the device supports (speed dial, group and no destination always).
    ''' </summary>
    Private Sub ctlSendMode_SetEnable()
        With ctlSendMode
            .EmailEnabled = myParameterInfo.IsSupportEmail(myDeviceInfo)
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

    ''' <summary>
    ''' Called by the control's SendModeChanged event and directly from SetDefault.
    ''' </summary>
    Private Sub ctlSendMode_Changed(ByVal SendModeType As MfpData.Device.Common.CEnumDefine.SendModeType)
        Select Case SendModeType
            Case CEnumDefine.SendModeType.SIPFAX, CEnumDefine.SendModeType.IPAddressFax
                ' The radio selection is left as it is here; only availability opens up, and only
                ' when the device supports SIP fax or IP address fax.
                If myParameterInfo.IsSupportIPAddressFax(myDeviceInfo) OrElse myParameterInfo.IsSupportSipFax(myDeviceInfo) Then
                    '相手先機種
                    ctlTargetModel.MonoEnabled = True
                    ctlTargetModel.ColorEnabled = True
                End If
            ' Every other mode, including Fax, email and speed dial, pins the target model to mono
            ' and disables both choices.
            Case Else
                '相手先機種
                ctlTargetModel.ColorEnabled = False
                ctlTargetModel.rdoMono_Acs.Checked = True
                ctlTargetModel.MonoEnabled = False
        End Select
    End Sub

#Region " HelpProvider "

    Private Sub lnkHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        ' Any exception from showing help is swallowed, so a missing or broken help file never
        ' closes or breaks the dialog.
        Try
            Library.CFormUtility.DoShowHelp(Me, HelpProvider1)
        Catch ex As System.Exception
        Finally
            'Do nothing.
        End Try
    End Sub

#End Region

End Class
End Namespace
