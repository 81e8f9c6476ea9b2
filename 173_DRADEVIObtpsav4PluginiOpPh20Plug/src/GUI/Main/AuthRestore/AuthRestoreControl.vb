' Runs the authentication restore wizard for one device and hands back its results. The
' constructor packs the device, management info, folder paths, crypto key and message box title
' into one AuthRestoreSetting. Execute passes that object to the wizard, and the result properties
' read the same object afterwards, so they show the state the wizard left in it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports System.Windows.Forms

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreControl
    '制御を行う許認証リストア制御クラス

#Region "定数定義"
#End Region

#Region "メンバ変数"
    Private m_AuthRestoreSetting As AuthRestoreSetting  '設定クラス
    Private m_ParentForm As Form                        '画面の親フォーム
    Private m_HelpFolderPath As String = ""             'ヘルプフォルダパス
#End Region

#Region "プロパティー"
#End Region

#Region "初期処理"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">本体管理情報</param>
    ''' <param name="_Device">本体クラス</param>
    ''' <param name="_Parent">画面の親フォーム</param>
    ''' <param name="_HelpFolderPath">ヘルプフォルダパス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _Parent As Form, _
                    ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _MessageBoxTitle As String,
                    ByVal _HelpFolderPath As String)
        '画面制御クラス作成

        m_ParentForm = _Parent
        m_HelpFolderPath = _HelpFolderPath

        m_AuthRestoreSetting = New AuthRestoreSetting
        With m_AuthRestoreSetting
            ' ResultManagementInfo returns the object produced by Copy here; the device is stored
            ' as passed in and returned by ResultDevice.
            .ManagementInfo = _DeviceManagementInfo.Copy()

            .Device = _Device

            .LogFolderPath = _LogFolderPath
            .DataFolderPath = _DataFolderPath
            .CryptoKey = _CryptoKey
            .MessageBoxTitle = _MessageBoxTitle
        End With
    End Sub


#End Region

#Region "制御実処理"
    ''' <summary>
    ''' stepによって、ウィザードで処理を行う
    ''' </summary>
    ''' <returns>False:キャンセル</returns>
    Public Function Execute() As Boolean
        ' Using disposes the wizard on both exits, including the early Return False after a
        ' cancel.
        Using wizard As New AuthRestoreWizard(m_HelpFolderPath)
        With wizard
            .AuthRestoreSetting = m_AuthRestoreSetting
            .StartPosition = FormStartPosition.CenterParent
            ' Only a Cancel result counts as cancelled; any other dialog result makes Execute
            ' return True.
            If .ShowDialog(Form.ActiveForm) = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If
        End With
        End Using
        Return True
    End Function

#End Region

#Region "処理結果"
    ''' <summary>
    ''' 処理したデバイスクラスを取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultDevice() As CDevice
        Get
            ' Returns the same device object that was handed to the wizard through the shared
            ' setting.
            Return m_AuthRestoreSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' 本体管理情報を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_AuthRestoreSetting.ManagementInfo
        End Get
    End Property

    ''' <summary>
    ''' 参照ライセンスをリストアできるか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
        Get
            ' Reads the flag from the same setting object that Execute passed to the wizard.
            Return m_AuthRestoreSetting.CanRestoreReferLicence
        End Get
    End Property

#End Region
End Class
End Namespace
