' A wizard page that lets the user pick one configuration file, pass it through the FInputPass
' dialog, and record it in the shared wizard setting under key 1 of ConfigFileList. m_NextEnable
' holds whether Next may be pressed, and each change to it is followed by OnButtonEnableChanged so
' the host can re-read EnableNext. DoNext blocks leaving the page when the stored path no longer
' exists. WizardSetting must be assigned before the Load event, because both Load and DoNext read
' m_WizardSetting.
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceSettingDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace GUI
Partial Public Class SelectConfigFilePanel
    Implements IWizardPanel

    Private m_ListViewControl As CListViewControl
    Private m_SortColumn As Integer = -1
    ''' <summary>
    ''' Backs EnableNext; becomes True only after a file is accepted in the click handler or
    ''' restored in Load.
    ''' </summary>
    Private m_NextEnable As Boolean
    ''' <summary>
    ''' Shared wizard state, assigned through the WizardSetting setter and read or replaced by the
    ''' click handler, Load and DoNext.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting
    Private m_DeviceList As CDeviceList

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後に初期化を追加してください。
        CFormUtility.InitFont(Controls)
    End Sub
    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        'コロンの追加はしない
    End Sub
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return CResourceUtility.GetResourceMessage("BulkConfigFileSettingTitleSelectConfigFilePanel")
        End Get
    End Property

    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        Return True
    End Function

    ''' <summary>
    ''' Returning False keeps the wizard on this page. A missing key 1 makes the Hashtable return
    ''' Nothing, CStr turns that into "", and File.Exists("") is False, so that case also shows the
    ''' message.
    ''' </summary>
    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        If Not IO.File.Exists(CStr(m_WizardSetting.ConfigFileList(1))) Then
            MessageBox.Show("Config File Not Found", ParentForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return m_NextEnable
        End Get
    End Property

    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return ""
        End Get
    End Property

    Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent
    Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

    ''' <summary>
    ''' The getter calls updateData before handing the setting back, and the setter calls
    ''' updateDisplay after storing it; both look up the selected source device and return early
    ''' when there is none.
    ''' </summary>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal Value As CWizardSetting)
            m_WizardSetting = Value
            updateDisplay()
        End Set
    End Property

    Private Sub updateData()
        Dim sourceDevice As CDeviceManagementInfo = getCurrentSourceDevice()
        If sourceDevice Is Nothing Then Return
    End Sub

    ''' <summary>
    ''' Linear scan that returns the first entry whose IsSelected1 is True, or Nothing when the list
    ''' is empty or nothing is flagged. For example, flags False, True, True return the entry at
    ''' index 1.
    ''' </summary>
    Private Function getCurrentSourceDevice() As CDeviceManagementInfo
        Dim i As Integer
        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            If m_WizardSetting.TargetDeviceManagementInfoList(i).IsSelected1 Then
                Return m_WizardSetting.TargetDeviceManagementInfoList(i)
            End If
        Next i
        Return Nothing
    End Function

    Private Sub updateDisplay()
        Dim sourceDevice As CDeviceManagementInfo = getCurrentSourceDevice()
        If sourceDevice Is Nothing Then Return
    End Sub

    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        Dim dlg As New OpenFileDialog
        Dim strFileSel As String = ""
        ' Next is disabled while the two dialogs are open. saveNextEnable restores the earlier
        ' state on every cancel, empty or error path, so a selection made before stays usable.
        Dim saveNextEnable As Boolean = m_NextEnable
        m_NextEnable = False
        RaiseEvent OnButtonEnableChanged()
        Try
            '初期設定
            dlg.DefaultExt = ".bin"
            ' The two resource strings are joined with "|", so each one must itself be a
            ' "description|pattern" pair for the dialog filter to be well formed.
            dlg.Filter = CResourceUtility.GetResourceMessage("FilterICCardSettingFile") + "|" + CResourceUtility.GetResourceMessage("FilterAll")
            dlg.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            'ダイアログボックスを表示する
            If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                m_NextEnable = saveNextEnable
                RaiseEvent OnButtonEnableChanged()
                Return
            Else
                'ファイルパスを引き渡す
                strFileSel = dlg.FileName
            End If

        Catch ex As Exception
            m_NextEnable = saveNextEnable
            RaiseEvent OnButtonEnableChanged()
            MessageBox.Show(ex.Message, ParentForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        Finally
            ' Disposal sits in Finally so the dialog is released on the cancel and exception
            ' returns as well.
            dlg.Dispose()
            dlg = Nothing
        End Try

        ' An OK with no file name is treated like a cancel.
        If strFileSel.Equals("") Then
            m_NextEnable = saveNextEnable
            RaiseEvent OnButtonEnableChanged()
            Return
        Else
            Dim fPass As New CommonForm.FInputPass
            Try
                ' The FInputPass dialog gets the chosen path before it is shown, and its RowFile
                ' is copied into the setting only when the user does not cancel.
                fPass.FilePath = strFileSel

                If fPass.ShowDialog(Me) = DialogResult.Cancel Then
                    m_NextEnable = saveNextEnable
                    RaiseEvent OnButtonEnableChanged()
                    Return
                Else
                    m_WizardSetting.RowFile = fPass.RowFile
                    txtFilePath2.Text = strFileSel
                    ' The list is replaced rather than updated, so only the new path remains, at
                    ' key 1, which is the only key DoNext and Load read.
                    m_WizardSetting.ConfigFileList = New Collections.Hashtable
                    m_WizardSetting.ConfigFileList.Add(1, strFileSel)
                    m_NextEnable = True
                    RaiseEvent OnButtonEnableChanged()
                End If
            Catch ex As Exception
                m_NextEnable = saveNextEnable
                RaiseEvent OnButtonEnableChanged()
                MessageBox.Show(ex.Message, ParentForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                fPass.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Restores the display when the setting already holds a file at key 1, for example on
    ''' returning to this page. In that case Next is enabled without reopening any dialog.
    ''' </summary>
    Private Sub SelectConfigFilePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)

        If m_WizardSetting.ConfigFileList IsNot Nothing AndAlso m_WizardSetting.ConfigFileList.Count > 0 Then
            If m_WizardSetting.ConfigFileList.ContainsKey(1) Then
                txtFilePath2.Text = CStr(m_WizardSetting.ConfigFileList(1))
                m_NextEnable = True
                RaiseEvent OnButtonEnableChanged()
            End If
        End If
    End Sub
End Class
End Namespace
