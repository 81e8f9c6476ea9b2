' Runs the authentication restore wizard and hands back its results. The constructor packs the
' management info, device, folder paths, key and message box title into one AuthRestoreSetting
' that the wizard and its panels share. Execute shows the wizard modally, and the Result
' properties then read back from that same setting. Call Execute before reading the results, since
' until then they only return what the constructor stored.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace  GUI.Main.AuthRestore
    Public Class AuthRestoreControl

        Private m_AuthRestoreSetting As AuthRestoreSetting = Nothing
        Private m_ParentForm As Form = Nothing

        ''' <summary>復旧フォルダのパス</summary>
        Private m_HelpFolderPath As String = ""

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Device"></param>
        ''' <param name="_Parent"></param>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                       , ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice _
                       , ByVal _Parent As Form _
                        , ByVal _LogFolderPath As String _
                        , ByVal _DataFolderPath As String _
                        , ByVal _CryptoKey As String _
                        , ByVal _MessageBoxTitle As String _
                       , ByVal _HelpFolderPath As String _
                       )
            m_ParentForm = _Parent
            m_HelpFolderPath = _HelpFolderPath

            m_AuthRestoreSetting = New AuthRestoreSetting
            With m_AuthRestoreSetting
                ' The result of Copy is stored rather than the caller's object, while the device
                ' below is stored exactly as passed.
                .ManagementInfo = _DeviceManagementInfo.Copy
                .Device = _Device
                .LogFolderPath = _LogFolderPath
                .DataFolderPath = _DataFolderPath
                .CryptoKey = _CryptoKey
                .MessageBoxTitle = _MessageBoxTitle
            End With
        End Sub

        ''' <summary>
        ''' Returns False only when the wizard closes with Cancel. Any other dialog result counts as
        ''' executed and returns True.
        ''' </summary>
        Public Function Execute() As Boolean
            Dim objScan As AuthRestoreWizard = New AuthRestoreWizard(m_HelpFolderPath)

            objScan.AuthRestoreSetting = m_AuthRestoreSetting
            objScan.StartPosition = FormStartPosition.CenterParent

            '取消の場合の処理
            Dim dlgResult As DialogResult = objScan.ShowDialog(Form.ActiveForm)
            ' The dialog result is captured before disposal, so freeing the wizard here loses
            ' nothing the caller needs.
            objScan.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If

            '実行時の処理
            Return True
        End Function

        ''' <summary>
        ''' （外部公開）我々が新しく管理をはじめる機器情報を供出する.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResultDevice() As CDevice
            Get
                ' Returns the setting's Device, which is the constructor's device unless the
                ' wizard assigned another.
                Return m_AuthRestoreSetting.Device
            End Get
        End Property

        ''' <summary>
        ''' （外部公開）我々が新しく管理をはじめる機器情報を供出する.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
            Get
                Return m_AuthRestoreSetting.ManagementInfo
            End Get
        End Property

        Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
            Get
                Return m_AuthRestoreSetting.CanRestoreReferLicence
            End Get
        End Property

    End Class
End Namespace
