' Wraps the authentication-mode wizard: the constructor builds one CWizardSetting from the
' template's auth templates, copies of the given management info and device, and the path, key and
' title values. Execute hands that same setting object to a modal FWizardMain centred over the
' parent form, where the wizard pages edit it. Afterwards, ResultDevice and ResultManagementInfo
' read the edited values back out of that object. Neither property checks how the dialog ended, so
' callers should look at Execute's return value before using them.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' ウィザードを操作するための汎用的コントロール。<br/>
    ''' </summary>
    ''' <remarks>
    ''' インスタンスを生成後、<see cref="Execute"/>を呼び出して
    ''' ウィザード画面を開始させることが出来る。<br/>
    ''' <see cref="Execute"/>はウィザード画面が閉じられた時点で終了し、
    ''' 戻り値がTrueの場合、設定が出来たことを表す。<br/>
    ''' </remarks>
    Public Class CWizardControl

#Region " Member Values "
        ''' <summary>
        ''' The one settings object that Execute hands to the dialog and that both Result properties
        ''' read from.
        ''' </summary>
        Private m_WizardSetting As CWizardSetting
        Private m_ParentForm As Form
        Private m_HelpFolderPath As String
#End Region

#Region " Constracters "

        ''' <summary>
        ''' コンストラクタ<br/>
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">ManagementInfo</param>
        ''' <param name="_Device">Device</param>
        ''' <param name="_Template">Template</param>
        ''' <param name="_Parent">オーナー及び親ウィンドウのフォーム</param>
        ''' <param name="_LogFolderPath">Log Folder Path</param>
        ''' <remarks>
        ''' ウィザードの設定項目を設定する。<br/>
        ''' </remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV62.CDevice, ByVal _Template As CTemplate, ByVal _Parent As Form, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String)

            m_ParentForm = _Parent

            ' Create Wizard Setting
            m_WizardSetting = New CWizardSetting(_Template.AuthSettingTemplateList)

            ' The wizard works on the values returned by Copy, not on the caller's objects, so the
            ' results have to be fetched through the Result properties.
            m_WizardSetting.ManagementInfo = _DeviceManagementInfo.Copy()
            m_WizardSetting.Device = _Device.Copy()
            m_WizardSetting.LogFolderPath = _LogFolderPath
            m_WizardSetting.DataFolderPath = _DataFolderPath
            m_WizardSetting.CryptoKey = _CryptoKey
            m_WizardSetting.MessageBoxTitle = _MessageBoxTitle
            ' The help folder is not part of the setting; it goes to the FWizardMain constructor
            ' in Execute.
            m_HelpFolderPath = _HelpFolderPath

        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' ウィザードを表示・実行する。<br/>
        ''' </summary>
        ''' <returns>処理が完了した場合はTrueが返り、キャンセルされた場合はFalseが返る</returns>
        Public Function Execute() As Boolean

            ' Dialogに設定内容を渡してInit
            Using dlg As New FWizardMain(m_HelpFolderPath)
                dlg.WizardSetting = m_WizardSetting
                dlg.StartPosition = FormStartPosition.CenterParent

                ' Only Cancel counts as failure. Any other DialogResult, such as OK or Abort,
                ' falls through to the final Return True.
                If (dlg.ShowDialog(m_ParentForm) = DialogResult.Cancel) Then
                    Return False
                End If
            End Using

            Return True

        End Function

        ''' <summary>
        ''' ウィザードが実行された結果、設定された装置情報を返す<br/>
        ''' </summary>
        ReadOnly Property ResultDevice() As Global.DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
            Get
                ' Gives back whatever the setting holds after the dialog closes, whether Execute
                ' returned True or False.
                Return m_WizardSetting.Device
            End Get
        End Property

        ''' <summary>
        ''' ウィザードが実行された結果、設定された管理情報を返す<br/>
        ''' </summary>
        ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
            Get
                Return m_WizardSetting.ManagementInfo
            End Get
        End Property

#End Region

    End Class

End Namespace
