' A dialog that lets the user choose a fax destination type (Fax or SipFax) and a target device
' type (Color or Monochrome). The device choice can be changed only while SIP fax is selected.
' Callers write values through SendMode and DeviceType. Each setter stores the value, checks the
' matching radio buttons and refreshes which controls are enabled. The radio handlers work the
' other way: updateData copies the checked radios back into mySendMode and myDeviceType, and the
' property getters return those two fields.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace GUI.Main.Controls
Public Class FFaxOptionSetting
    Inherits System.Windows.Forms.Form

#Region "Fields"
    ''' <summary>実行環境情報</summary>
    Private myParameterInfo As CParameterInfo

    ''' <summary>ファクス宛先タイプ</summary>
    Private mySendMode As SendModeType = CEnumDefine.SendModeType.Fax
    ''' <summary>相手先機種</summary>
    Private myDeviceType As TargetModelType = CEnumDefine.TargetModelType.Monochrome
#End Region

#Region "Props"
    Public Property SendMode() As SendModeType
        Get
            ' Returns the field rather than reading the radios, so it reflects the last change
            ' that updateData copied from the screen.
            Return mySendMode
        End Get
        Set(ByVal Value As SendModeType)
            ' The radios are refreshed here so that the display and the returned value agree.
            mySendMode = Value
            updateDisplay()
            ' Enablement is read from the radios that updateDisplay has just set, so assigning
            ' SipFax here enables the device-type group.
            updateEnableDisable()
        End Set
    End Property

    Public Property DeviceType() As TargetModelType
        Get
            Return myDeviceType
        End Get
        Set(ByVal Value As TargetModelType)
            ' The value is kept even when the send mode is Fax; the radio changes but the group
            ' stays disabled.
            myDeviceType = Value
            updateDisplay()
            updateEnableDisable()
        End Set
    End Property
#End Region

#Region "Methods"

    '-------------------------------------------------------------------------------
    '   コンストラクタ
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_ParameterInfo">CParameterInfo 実行環境情報</param>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo)
        ' myInit dereferences the parameter for HelpFolderPath, so passing Nothing raises a
        ' NullReferenceException during construction.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        'サイズまわりの初期化を行う
        myInit(_ParameterInfo)

    End Sub

    '-------------------------------------------------------------------------------
    '   初期化
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <param name="_ParameterInfo">CParameterInfo 実行環境情報</param>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        '引数を退避-------------------------------------------
        myParameterInfo = _ParameterInfo

        '初期設定---------------------------------------------
        'フォーム上のコントロールのサイズと位置について初期化と保存をプラグイン側で行う場合は、
        '呼び出し部を追加してください。(DRADEVIO.bt.psa.v4.Plugin.Library.CFormUtilityは参考)
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)

        '表示を更新する
        updateDisplay()
        'Enable Disableを更新する
        updateEnableDisable()

    End Sub

    '-------------------------------------------------------------------------------
    '   画面表示の更新
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 画面表示の更新
    ''' </summary>
    Private Sub updateDisplay()
        ' Any value other than Fax shows the SIP fax radio. Checking a radio here can raise its
        ' CheckedChanged handler, which calls updateData and rereads both radio pairs. The
        ' send-mode radio is set before the device radio.
        If Me.mySendMode = CEnumDefine.SendModeType.Fax Then
            Me.rdoFax_Acs.Checked = True
        Else
            Me.rdoSipFax_Acs.Checked = True
        End If

        ' Any value other than Color shows the monochrome radio.
        If Me.myDeviceType = CEnumDefine.TargetModelType.Color Then
            Me.rdoDeviceTypeColor_Acs.Checked = True
        Else
            Me.rdoDeviceTypeMono_Acs.Checked = True
        End If

    End Sub

    '-------------------------------------------------------------------------------
    '   コントロールの有効、無効更新
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' コントロールの有効、無効更新
    ''' </summary>
    Private Sub updateEnableDisable()
        ' Tests the radio, not mySendMode, so enablement follows what is on screen. For example,
        ' SIP fax checked gives Enabled = True.
        If Me.rdoFax_Acs.Checked = True Then
            Me.grpDeviceTypeSelect.Enabled = False
        Else
            Me.grpDeviceTypeSelect.Enabled = True
        End If
    End Sub
#End Region

#Region "Methods(View)"


    '-------------------------------------------------------------------------------
    '   ファクス宛先 ファクス選択
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' ファクス宛先 ファクス選択
    ''' </summary>
    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged

        '更新
        updateData()
        'Enable Disableを更新する
        updateEnableDisable()
    End Sub

    '-------------------------------------------------------------------------------
    '   ファクス宛先 SIPファクス選択
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' ファクス宛先 SIPファクス選択
    ''' </summary>
    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged

        '更新
        updateData()
        'Enable Disableを更新する
        updateEnableDisable()
    End Sub

    '-------------------------------------------------------------------------------
    '   デバイス種類選択
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' デバイス種類選択
    ''' </summary>
    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged

        '更新
        updateData()
        'Enable Disableを更新する
        updateEnableDisable()
    End Sub

    '-------------------------------------------------------------------------------
    '   表示内容の情報をmySendMode,myDeviceTypeに反映する
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' 表示内容の情報をmySendMode,myDeviceTypeに反映する
    ''' </summary>
    Private Sub updateData()
        'ファクス宛先タイプ選択
        If Me.rdoFax_Acs.Checked = True Then
            ' Only the fax radio is tested, so any state where it is unchecked is stored as
            ' SipFax.
            Me.mySendMode = CEnumDefine.SendModeType.Fax
        Else
            Me.mySendMode = CEnumDefine.SendModeType.SipFax
        End If

        'デバイスタイプ
        If Me.rdoDeviceTypeColor_Acs.Checked = True Then
            ' Only the color radio has a handler. An unchecked color radio is always stored as
            ' Monochrome.
            Me.myDeviceType = CEnumDefine.TargetModelType.Color
        Else
            Me.myDeviceType = CEnumDefine.TargetModelType.Monochrome
        End If


    End Sub

#End Region

#Region "Methods(Event) "


    '-------------------------------------------------------------------------------
    '   ヘルプ押下
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' ヘルプ押下
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Uses the same HelpProvider1 that myInit passed to SetFormStyle along with the help
        ' folder path.
        CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub

#End Region

End Class
End Namespace
