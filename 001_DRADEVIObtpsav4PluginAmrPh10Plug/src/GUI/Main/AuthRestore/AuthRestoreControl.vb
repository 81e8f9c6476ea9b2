' Entry point for the authentication restore. The constructor packs its arguments into a single
' AuthRestoreSetting. Execute shows the wizard modally over the parent form and hands that same
' setting to it. The Result properties then read back whatever the wizard left in the setting.
' Callers are expected to construct the object, call Execute, and only then read the results.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace GUI.Main.AuthRestore
    Public Class AuthRestoreControl

#Region "変数定義"

        '認証設定リストア設定クラス
        Private m_AuthRestoreSetting As AuthRestoreSetting

        '親フォーム
        Private m_ParentForm As Form

        Private m_HelpFolderPath As String = ""

#End Region

#Region "機能処理"

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _Parent As Form, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String, ByVal _DeviceConflict As Boolean, ByVal _CanUseAuthDevice As Boolean)
            Me.m_ParentForm = _Parent
            Me.m_HelpFolderPath = _HelpFolderPath

            '認証設定リストア設定に入力された値を格納する
            Me.m_AuthRestoreSetting = New AuthRestoreSetting()
            With m_AuthRestoreSetting
                ' ManagementInfo goes through Copy(), while Device is assigned as passed; the copy
                ' is what the wizard works on and what ResultManagementInfo later returns.
                .ManagementInfo = _DeviceManagementInfo.Copy()
                .Device = _Device
                .LogFolderPath = _LogFolderPath
                .DataFolderPath = _DataFolderPath
                .CryptoKey = _CryptoKey
                .MessageBoxTitle = _MessageBoxTitle
                .DeviceConflict = _DeviceConflict
                .EnableAuthDevice = _CanUseAuthDevice
            End With
        End Sub

        '----------------------------------------------------------------------
        '機能：実行
        '引数：なし
        '戻値：True：成功、False：失敗
        '機能説明：イベントクラスを呼び出し実行する
        '備考：なし
        '----------------------------------------------------------------------
        Public Function Execute() As Boolean
            ' Using disposes the wizard form once the dialog closes, while m_AuthRestoreSetting
            ' outlives it for the Result properties.
            Using op As AuthRestoreWizard = New AuthRestoreWizard(m_HelpFolderPath)
                op.AuthRestoreSetting = Me.m_AuthRestoreSetting
                op.StartPosition = FormStartPosition.CenterParent
                ' Only Cancel maps to False; any other DialogResult, such as OK or Abort, is
                ' reported as success.
                If op.ShowDialog(Me.m_ParentForm) = DialogResult.Cancel Then
                    Return False
                End If
            End Using
            Return True
        End Function

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 認証設定リストア後の機器情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResultDevice() As CDevice
            Get
                ' After Execute, this returns whatever Device the wizard left in the shared
                ' setting.
                Return Me.m_AuthRestoreSetting.Device
            End Get
        End Property

        ''' <summary>
        ''' 認証設定リストア後の機器管理情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_AuthRestoreSetting.ManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' 認証設定リストア時にライセンス証書を取り込むか返す
        ''' True:取り込む False:取り込まない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
            Get
                ' This flag is read from the shared setting; the wizard's panels receive that same
                ' object and can change it.
                Return Me.m_AuthRestoreSetting.CanRestoreReferLicence
            End Get
        End Property

#End Region

    End Class
End Namespace
