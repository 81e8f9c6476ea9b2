' Shows a dialog for choosing the send mode of a speed-dial abbreviation object and, for Ifax or
' IP address fax, its target model. The constructor stores the parameter and device info, styles
' the form, enables only the send modes the device supports and shows the target model control
' only when an HDD is installed. On Load the edit object is copied into the controls. OK writes
' the controls back into that same object, while Cancel leaves it untouched. EditAbbr must
' therefore be set before the form is shown.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Setting.Address.SpeedDial

Public Class FSelectMode
    Inherits System.Windows.Forms.Form

#Region " Private 変数 "

    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV345.CDevice
    Private myMessageBox As CMessageBox

    ''' <summary>編集対象<see cref="DataObjectV345.Device.Address.CAbbr">短縮オブジェクト</see></summary>
    Private myEditAbbr As DataObjectV345.Device.Address.CAbbr
    ''' <summary>編集前の<see cref="DataObjectV345.Device.Address.CAbbr">短縮オブジェクト</see></summary>
    Private myOriginalAbbr As DataObjectV345.Device.Address.CAbbr

#End Region
#Region " Constructor "

    ''' <summary>
    ''' InitializeComponent has to run before myInit, because myInit reads and configures controls
    ''' that the designer code creates.
    ''' </summary>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV345.CDevice)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Call myInit(_ParameterInfo, _DeviceInfo)
    End Sub

#End Region
#Region " 初期化処理 "

    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV345.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, _
                        Me.btnOK, _
                        Me.btnCancel, _
                        Nothing, _
                        Me.ToolTip1, _
                        Me.HelpProvider1, _
                        myParameterInfo.HelpFolderPath, _
                        True, False, True)

        '-- 初期化
        InitControl()

        ' Without an HDD the height drops from 360 to 270, which matches the target model control
        ' being hidden in ctlTargetModel_SetVisible. This runs after SetFormStyle, so this size is
        ' the one that remains.
        If Not myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
            Me.Size = New System.Drawing.Size(480, 270)
        End If
        '相手先機種は非表示にする。
        Me.grpTargetModel.Visible = False

        ' The handler is attached only after InitControl, so the enable flags are already set when
        ' the first change event can arrive.
        AddHandler ctlSendMode.SendModeChanged, AddressOf mySendModeChanged

    End Sub

#End Region
#Region " Public プロパティ "

    ''' <summary>
    ''' The dialog reads and writes this same instance rather than a copy, so after OK the caller
    ''' sees the new values through its own reference. After Cancel the instance keeps its old
    ''' values.
    ''' </summary>
    Public Property EditAbbr() As DataObjectV345.Device.Address.CAbbr
        Get
            Return myEditAbbr
        End Get
        Set(ByVal Value As DataObjectV345.Device.Address.CAbbr)
            myEditAbbr = Value
        End Set
    End Property

#End Region
#Region " 画面表示処理 "

    ''' <summary>
    ''' <see cref="myEditAbbr">編集対象短縮</see>を画面に表示します
    ''' </summary>
    Private Sub ObjectToGUI()
        With myEditAbbr
            ctlSendMode.ObjectToGUI(.SendConfiguration.AddressInfo.SendMode)
            ctlTargetModel.ObjectToGUI(.FaxConfiguration.NetworkFaxMode.Model)
            '-- 送信区分の選択に応じたGUI項目の制御
            mySendModeChanged(.WhatIsMySendMode)
        End With
    End Sub

    ''' <summary>
    ''' <paramref name="objEditAbbr"> objEditAbbr</paramref>にGUIの設定を設定します
    ''' </summary>
    Private Sub GUIToObject(ByRef objEditAbbr As DataObjectV345.Device.Address.CAbbr)
        With objEditAbbr
            ' ByRef has no effect on the result here, since only members of the passed object are
            ' written.
            ctlSendMode.GUIToObject(.SendConfiguration.AddressInfo.SendMode)
            ctlTargetModel.GUIToObject(.FaxConfiguration.NetworkFaxMode.Model)
        End With
    End Sub

#End Region

#Region " 初期化 "

    ''' <summary>
    ''' コントロールの初期化を行います。
    ''' </summary>
    Private Sub InitControl()
        'GUIコントロールの初期化
        ctlSendMode.InitControl(ToolTip1)
        ctlTargetModel.InitControl(ToolTip1)

        ' Enable flags and visibility are set here, before Load runs ObjectToGUI, so the loaded
        ' values land in controls that are already configured.
        Call ctlSendGroup_SetEnable()
        Call ctlTargetModel_SetVisible()

    End Sub

#End Region

#Region " Form イベント "

    Private Sub FSelectMode_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        Call ObjectToGUI()
    End Sub

    Private Sub FSelectMode_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            ' Alt+F4 goes through the Cancel button, so the dialog closes with DialogResult Cancel
            ' exactly as a click would.
            Me.btnCancel.PerformClick()
        End If
    End Sub

#End Region
#Region " ボタンイベント "

    Private Sub btnOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click
        Call GUIToObject(myEditAbbr)

        ' Setting DialogResult closes a modal form and returns OK to the caller of ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region
#Region " ユーザー定義 "

    ''' <summary>
    ''' 相手先機種を表示するか否か判別します。
    ''' </summary>
    Private Sub ctlTargetModel_SetVisible()
        ' This is the same HDD condition that shrinks the form in myInit, so the control and the
        ' smaller layout always go together.
        If myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
            ctlTargetModel.Visible = True
        Else
            ctlTargetModel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Offers only the send modes the device supports (the speed dial has no send group).
    ''' </summary>
    Private Sub ctlSendGroup_SetEnable()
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
    ''' 送信区分に合わせて、相手先機種の設定を有効にするか設定します
    ''' </summary>
    Private Sub mySendModeChanged(ByVal sendModeType As DataObjectV345.Device.Common.CEnumDefine.SendModeType)
        ' For example, Ifax or IPAddressFax enables the target model and Email disables it. A
        ' disabled control still keeps its value, and GUIToObject writes it back in every case.
        Select Case sendModeType
            Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax, _
                 DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                ctlTargetModel.Enabled = True
            Case Else
                ctlTargetModel.Enabled = False
        End Select
    End Sub

#End Region

    Private Sub lnkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkHelp.Click
        ' The help view is taken from HelpProvider1, whose folder path was set in SetFormStyle.
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub
End Class
End Namespace
