' Mirrors two pairs of radio buttons onto the shared AuthRestoreSetting. Assigning the setting
' fills the buttons from CanRestoreAuthCounter and CanRestoreReferLicence, and reading it writes
' the current button state back into the same object first. A text box shows warnings built from
' the device data and the licence choice, rebuilt on Load and when that choice changes. Back is
' disabled while Cancel and Next are enabled, and this class never raises OnNextEvent itself.
Imports DRADEVIO.bt.psa.v3.Plugin.PelveTo.Library
Imports DRADEVIO.bt.psa.v3.SdkLibV32.ComSequence

''' <summary>
''' 認証のリストアコントロール
''' </summary>
''' <remarks></remarks>
Public Class AuthRestoreStartPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "Fields"
    ''' <summary>認証情報選択情報</summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting
#End Region

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.initControl()

        ' Load reads m_AuthRestoreSetting through GetMessage, so the setting must be assigned
        ' before the control loads.
        AddHandler MyBase.Load, AddressOf AuthRestoreStartPanel_Load
        ' Either licence button event runs the same sync-and-refresh, so the warning follows the
        ' current choice.
        AddHandler Me.rdoDoRestore.CheckedChanged, AddressOf rdoDoRestore_CheckedChanged
        AddHandler Me.rdoNotRestore.Click, AddressOf rdoNotRestore_Click

    End Sub

#Region "IWizardPanel メンバ"
    ''' <summary>
    ''' AuthRestoreフージョンインフォの取得
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AuthRestoreSetting() As AuthRestoreSetting Implements IWizardPanel.AuthRestoreSetting
        Get
            ' Every read of the property first copies the button state into the setting, so
            ' callers always get the latest choices.
            Me.dataSetToRestoreSetting()
            Return Me.m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            Me.m_AuthRestoreSetting = value

            ' The value must not be Nothing, since dataSetToRdo reads it at once.
            Me.dataSetToRdo()
        End Set
    End Property

    ''' <summary>
    ''' キャンセルボタンのキャプション
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' 次へボタンのキャプション
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' AuthRestoreSetting -> (rdo)DataSet
    ''' (Init)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dataSetToRdo()
        With Me.m_AuthRestoreSetting
            ' Each pair is set to opposite states, so exactly one button in each pair starts
            ' checked.
            Me.rdoBackup.Checked = .CanRestoreAuthCounter
            Me.rdoZero.Checked = Not .CanRestoreAuthCounter

            Me.rdoDoRestore.Checked = .CanRestoreReferLicence
            Me.rdoNotRestore.Checked = Not .CanRestoreReferLicence

        End With
    End Sub

    ''' <summary>
    ''' (rdo)DataSet -> AuthRestoreSetting
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dataSetToRestoreSetting()
        With Me.m_AuthRestoreSetting
            ' Only rdoBackup and rdoDoRestore are read; the other button of each pair counts
            ' through being unchecked.
            .CanRestoreAuthCounter = Me.rdoBackup.Checked
            .CanRestoreReferLicence = Me.rdoDoRestore.Checked
        End With
    End Sub

#End Region

#Region "IControlConfig メンバ"
    ''' <summary>
    ''' 戻るボタンの有効無効
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' キャンセルボタンの有効無効
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 次へボタンの有効無効
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return True
        End Get
    End Property
#End Region

    ''' <summary>
    ''' コントロール初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initControl()
        'ツールチップ設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

    End Sub

    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent

    ''' <summary>
    ''' 警告メッセージの取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetMessage() As String

        Dim messageBuilder As New System.Text.StringBuilder
        With Me.m_AuthRestoreSetting.Device
            ' Warns when the security level in DeviceData differs from the one in DeviceDataB02.
            If Not .DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) Then
                'セキュリティレベルが異なる場合に警告を表示する
                If (0 < messageBuilder.Length) Then messageBuilder.Append(vbCrLf)
                messageBuilder.Append(CResource.GetResource("GUI.Main.AuthRestore.WarningMsg_SecurityLevel", "", ""))
            End If
        End With

        If (Me.m_AuthRestoreSetting.CanRestoreReferLicence) Then
            '証明書が含まれる可能性が有る場合に警告を表示する
            If (0 < messageBuilder.Length) Then messageBuilder.Append(vbCrLf)
            messageBuilder.Append(CResource.GetResource("GUI.Main.AuthRestore.WarningMsg_CanRestoreReferLicence", "", ""))
        End If

        ' Returns an empty string when the levels match and CanRestoreReferLicence is False; each
        ' further warning goes on a new line.
        Return messageBuilder.ToString

    End Function

    ''' <summary>
    ''' 表示時：警告メッセージの表示
    ''' </summary>
    Private Sub AuthRestoreStartPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The warning is built from the setting's current CanRestoreReferLicence value.
        Me.txtDescription.Text = Me.GetMessage()
    End Sub

    ''' <summary>
    ''' 参照許可の選択変更：選択を設定に反映し、警告メッセージを更新する
    ''' </summary>
    Private Sub rdoDoRestore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.dataSetToRestoreSetting()
        Me.txtDescription.Text = Me.GetMessage()
    End Sub

    ''' <summary>
    ''' 参照許可「しない」のクリック：選択を設定に反映し、警告メッセージを更新する
    ''' </summary>
    Private Sub rdoNotRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.dataSetToRestoreSetting()
        Me.txtDescription.Text = Me.GetMessage()
    End Sub
End Class
