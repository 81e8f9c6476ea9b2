' 172's speed-dial mode choice, compiled by 173 (IOPPH20PLUGIN: V3.4's data), 174 (IT5PH33PLUGIN: V6.7's), 038 (GARTALIA: V4.2's), 176 (IT5PH42PLUGIN: V6.1.3's), 171 (ICARUSPH10PLUGIN: V6.5's), 001 (AMRPH10PLUGIN: V4.1's) and 035 (DENEBRENNEVOPH10PLUGIN: V7.1's) too.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Address
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address
#ElseIf GARTALIA Then
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Address
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Address
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address
#Else
Imports DRADEVIO.bt.psa.V4.DataObjectV40
Imports DRADEVIO.bt.psa.V4.Plugin.iOpPh10Plugin.GUI.Setting.Address
Imports DRADEVIO.bt.psa.V4.Plugin.iOpPh10Plugin.GUI.Setting.Common
#End If

Namespace GUI.Setting.Address.SpeedDial
''' <summary>
''' A modal dialog that lets the user choose the send mode and target model of a speed-dial address.
''' The caller sets EditAbbr before showing it, and the Load event copies that address into the
''' send-mode and target-model user controls. OK writes both controls back into the same EditAbbr
''' object and returns DialogResult.OK. Cancel returns Cancel and writes nothing back. During
''' construction, only the send modes the device supports are offered, and a handler is attached so
''' the target-model control is enabled just for send-mode values 13 and 14.
''' </summary>
Public Class FSelectMode

#Region "Declare Constants"

#End Region

#Region "Declare Members"

    ''' <summary>
    ''' Stored once in myInit and read later by the support checks and help setup, so it must be
    ''' assigned before InitControl runs.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As CDevice
    ''' <summary>
    ''' Built with the parameter info's message box title.
    ''' </summary>
    Private myMessageBox As Library.CMessageBox

    ' アドレスグループ情報
    Private myEditAbbr As Device.Address.CAbbr
    Private myOriginalAbbr As Device.Address.CAbbr

#End Region

    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit(_ParameterInfo, _DeviceInfo)

    End Sub

#If DENEBRENNEVOPH10PLUGIN Then
    ''' <summary>
    ''' Delegates to the two-argument constructor, so setup is identical whichever overload is used.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice, ByVal _IsVLANCall As Boolean)
        Me.New(_ParameterInfo, _DeviceInfo)
    End Sub
#End If

#Region "Init"

    ''' <summary>初期化（コンスト・コンストラクタ）</summary>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)

        '初期値の保存
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        ' Needs myParameterInfo already assigned above, or reading MessageBoxTitle would fail.
        myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        ' フォーム見た目
        Call Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        ' Runs after both infos are stored because ctlSendGroup_SetEnable queries myParameterInfo
        ' with myDeviceInfo.
        Call InitControl()
        ' 宛先区分選択コントロールの送り先の種類選択時ハンドラをセット
        AddHandler ctlSendMode.SendModeChanged, AddressOf mySendModeChanged

    End Sub

#End Region

#Region "Property"

    ''' <summary>組み立て対象のアドレス</summary>
    Public Property EditAbbr() As Device.Address.CAbbr
        Get
            Return myEditAbbr
        End Get
        Set(ByVal Value As Device.Address.CAbbr)
            myEditAbbr = Value
        End Set
    End Property

#End Region

#Region "Private Method"

    ''' <summary>OBJECT TO GUI</summary>
    Private Sub ObjectToGUI()

        ' myEditAbbr must be set through EditAbbr before the form loads, or this With block reads
        ' members of Nothing and throws. The final mySendModeChanged call applies the enable state
        ' for the loaded mode directly instead of waiting for a SendModeChanged event.
        With myEditAbbr

            ' 送り先の種類
            Call ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)

            ' 相手先機種
            Call ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)

            ' 宛先区分に応じた色分け、グループボックス操作
            Call mySendModeChanged(.WhatIsMySendMode())

        End With

    End Sub


    ''' <summary>GUI TO OBJECT</summary>
    Private Sub GUIToObject(ByRef objEditAbbr As Device.Address.CAbbr)

        ' Only members of the passed object are assigned, so changes land in the object the caller
        ' supplied as EditAbbr.
        With objEditAbbr
            ' 送り先の種類
            Call ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)

            ' 相手先機種
            Call ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)

        End With

    End Sub

    ''' <summary>
    ''' User Controlの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        ' 送り先の種類
        Call ctlSendMode.InitControl(ToolTip1)

        ' 相手先機種
        Call ctlTargetModel.InitControl(ToolTip1)

        ' 全てのコントロールのEnableを設定
        Call ctlSendGroup_SetEnable()

    End Sub

#End Region

#Region "Event"

    Private Sub FSelectMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ObjectToGUI()
    End Sub

    ''' <summary>FormのKeyDownイベント</summary>
    Private Sub FSelectMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is routed through the Cancel button, so the dialog ends with a Cancel result and
        ' nothing is written back.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            btnCancel.PerformClick()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Write-back happens before DialogResult is set, because setting DialogResult on a modal
        ' form closes it.
        Call GUIToObject(myEditAbbr)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves EditAbbr as it was when loaded.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Offers only the send modes the device supports (the speed dial has no send group).
    ''' </summary>
    Private Sub ctlSendGroup_SetEnable()
        ' Each mode flag is the result of the parameter info's support check for this device, so
        ' unsupported modes cannot be chosen.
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

    ''' <summary>送り先区分選択時</summary>
    Private Sub mySendModeChanged(ByVal sendModeType As Device.Common.CEnumDefine.SendModeType)

        ' Send-mode values 13 and 14 enable the target-model choice, and any other value disables
        ' it. For example, loading an address in mode 13 enables the choice, and then switching to
        ' any other mode disables it again.
        Select Case sendModeType
            Case 13, 14
                ctlTargetModel.Enabled = True
            Case Else
                ctlTargetModel.Enabled = False
        End Select

    End Sub

    Private Sub lnkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        ' Opens help through the form's HelpProvider1, which SetFormStyle tied to the parameter
        ' info's help folder.
        Call Library.CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

End Class
End Namespace
