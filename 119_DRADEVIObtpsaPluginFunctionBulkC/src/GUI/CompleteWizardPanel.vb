' Final wizard page that lists the result of the bulk operation for each device whose IsSelected2
' flag is set, and opens that device's log file on request. On Load, initDeviceListView builds the
' columns and the sort helper, and updateListView then fills one row per device from the shared
' CWizardSetting. Each row's Tag holds the host address, which btnShowLogFile_Acs_Click uses as
' the key into the setting's log-file table. The key, mouse and double-click handlers keep one row
' selected at all times, so the log button always has a row to act on. Back and Cancel are
' disabled on this page, and Next is captioned as Finish.
Imports System.ComponentModel

Namespace GUI
Partial Public Class CompleteWizardPanel
    Implements IWizardPanel
    ''' <summary>
    ''' Returned by EnableNext; nothing in this class changes it, so the Finish button stays
    ''' enabled.
    ''' </summary>
    Dim m_NextEnable As Boolean = True
    ''' <summary>
    ''' Created in initDeviceListView and later used by updateListView (to get the column
    ''' definitions) and listView_ColumnClick (to sort), so it must exist before either runs.
    ''' </summary>
    Dim m_ListViewControl As v2.Library.GUI.ListViewLibrary.CListViewControl

#Region " ソートキー関連定数/変数 "
    ''' <summary>
    ''' リスト情報ソート カラム インデックス
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_SortColumn As Integer = -1

#End Region

#Region " 定数 "
    ''' <summary>
    ''' Indices into the list view's state image list. updateListView sets only ERROR and SUCCESS;
    ''' other result statuses leave the row without a state image.
    ''' </summary>
    Const IMG_INDEX_START As Integer = 0
    Const IMG_INDEX_PROGRESS As Integer = 1
    Const IMG_INDEX_SUCCESS As Integer = 2
    Const IMG_INDEX_ERROR As Integer = 3
#End Region

#Region " Member "
    ''' <summary>
    ''' 前回選択されたコンボボックスのインデックス
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_BeforeSelectedIndex As Integer = -1

#End Region


#Region " 構築関連 "
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because the controls whose font it sets exist only after
        ' that call.
        Library.CFormUtility.InitFont(Me.Controls)
    End Sub
#End Region

#Region " メソッド "
    Private Sub ChildDeviceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 表示文字列設定（リソース）
        Library.CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        ' Must come before updateListView, which reads the column definitions through
        ' m_ListViewControl.
        Me.initDeviceListView()
        ' 対象デバイスリストビューに項目を設定する。
        Me.updateListView()
        ' After the fill, the first row is selected, so this records index 0 as the remembered
        ' selection.
        Me.updateButtonEnableDisable()
    End Sub
    ''' <summary>
    ''' コロンマーク追加
    ''' </summary>
    ''' <remarks></remarks>
    Sub AddColonMark() Implements IWizardPanel.AddColonMark
        ' AddColonMark takes an array of controls; this page has only one label that needs the
        ' mark.
        Dim lb(0) As Control

        lb(0) = lblDeviceList_Acs
        Library.CFormUtility.AddColonMark(lb)
    End Sub

    ''' <summary>
    ''' デバイスリストビューの更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateListView()
        ' Reads m_WizardSetting, so WizardSetting must be assigned before the panel loads.
        ' Otherwise the list access throws.
        Dim di As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Dim lvCol As v2.Library.GUI.ListViewLibrary.CListViewColumnDefineCollection
        Dim aryList As New System.Collections.ArrayList
        Dim work As ListViewItem
        Dim j As Integer
        Dim index As Integer
        ' aryList is still empty here, so this starts as an empty array and is re-sized once the
        ' rows are built.
        Dim ary(aryList.Count - 1) As ListViewItem   ' リストビューの表示範囲アイテム用配列

        lvCol = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        'リストビューをクリア
        lstDevice.Items.Clear()

        For i As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
            di = m_WizardSetting.TargetDeviceManagementInfoList(i)
            If di.IsSelected2 = True Then
                '表示アイテムの作成
                work = New ListViewItem
                ' The host address is the key that btnShowLogFile_Acs_Click looks up in
                ' LogFileNameTalbe.
                work.Tag = di.HostAddress

                ' コピー対象複写機の処理状態を表示する
                work.Text = CGuiUtility.GetResultStatusLabel(di.ResultStatus)

                Select Case di.ResultStatus
                    Case v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Failure
                        work.StateImageIndex = IMG_INDEX_ERROR
                    Case v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Success
                        work.StateImageIndex = IMG_INDEX_SUCCESS
                End Select

                ' Subitems are appended in the order of the displayed column definitions. A name
                ' with no case here adds nothing; the row's status is already its Text and so
                ' fills the first column.
                For j = 0 To lvCol.Count - 1
                    Select Case lvCol.Item(j).ColumnName
                        Case "GroupName"
                            work.SubItems.Add(di.GroupName)
                        Case "RegisterName"
                            work.SubItems.Add(di.RegisterName)
                        Case "TypeOfNetwork"
                            work.SubItems.Add(di.TypeOfNetwork)
                        Case "SysName"
                            work.SubItems.Add(di.SysName)
                        Case "HostAddress"
                            work.SubItems.Add(di.HostAddress)
                        Case "ModelName"
                            work.SubItems.Add(di.ModelName)
                        Case "AccessPermission.AuthenticationFunction"
                            work.SubItems.Add(Library.CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList(i).GetFunctionStatus(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AuthenticationFunction)))
                        Case "AccessPermission.AddressFunction"
                            work.SubItems.Add(Library.CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList(i).GetFunctionStatus(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AddressFunction)))
                    End Select
                Next

                aryList.Add(work)
            End If
        Next

        ' Sized to the number of built rows. With zero rows it is an empty array and AddRange adds
        ' nothing.
        ReDim ary(aryList.Count - 1)

        ' 配列にコピー
        For index = 0 To (aryList.Count - 1)
            ' Adding the rows with a single AddRange call, instead of one Add per row, fills the
            ' list in one operation.
            ary(index) = CType(aryList(index), ListViewItem)
        Next

        'リストビューへ追加
        Me.lstDevice.Items.AddRange(ary)

        ' With at least one row, the first row starts selected and focused, so the log button
        ' works without a click.
        If Me.lstDevice.Items.Count > 0 Then
            'デフォルト設定
            Me.lstDevice.Items(0).Selected = True
            Me.lstDevice.Items(0).Focused = True
        End If

        Me.lstDevice.Focus()

    End Sub

#Region " カラムヘッダ クリック - ソート用メソッド"
    ''' <summary>
    ''' カラムヘッダ クリック - ソート用メソッド
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' The index is kept in a field, then sorting is left to the list view helper.
        m_SortColumn = e.Column

        'ソート
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub
#End Region
    ''' <summary>
    ''' ボタンの表示の有効/無効を更新する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateButtonEnableDisable()
        'ボタンの切り替え
        If Me.lstDevice.SelectedItems.Count = 0 Then
            ' Ensures there is a valid index to restore; before anything has been recorded, the
            ' first row is used.
            If m_BeforeSelectedIndex < 0 Then
                m_BeforeSelectedIndex = 0
            End If
            ' Example: if row 2 was selected and the user clicks empty space, nothing is selected,
            ' so row 2 is selected again. With no rows this bounds check skips the restore.
            If Me.lstDevice.Items.Count > m_BeforeSelectedIndex Then
                Me.lstDevice.Items(m_BeforeSelectedIndex).Selected = True
                Me.lstDevice.Items(m_BeforeSelectedIndex).Focused = True
            End If
        End If

        If Me.lstDevice.SelectedIndices.Count > 0 Then
            ' Remembers the current selection so a later deselecting click can restore it.
            m_BeforeSelectedIndex = Me.lstDevice.SelectedIndices(0)
        End If
    End Sub

    Private Sub lstDevice_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyUp
        ' Runs after every key release so that arrow-key moves are recorded and the selection is
        ' never lost.
        updateButtonEnableDisable()
    End Sub

    Private Sub lstDevice_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstDevice.MouseUp
        updateButtonEnableDisable()
    End Sub

    Private Sub lstDevice_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lstDevice.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Marks Enter as handled so the list view does not process that key any further.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 表示ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnShowLogFile_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLogFile_Acs.Click
        If Me.lstDevice.SelectedItems.Count = 0 Then
            Return
        End If

        ' Only the first selected row is used; its Tag is the host address set in updateListView.
        Dim key As String = Convert.ToString(Me.lstDevice.SelectedItems(0).Tag)
        Dim fileName As String = Convert.ToString(m_WizardSetting.LogFileNameTalbe(key))
        ' A missing file, or a device with no table entry, silently does nothing. Otherwise the
        ' file opens through the shell with its associated program.
        If System.IO.File.Exists(fileName) = True Then
            System.Diagnostics.Process.Start(fileName)
        End If
    End Sub


#End Region

#Region " IWizardPanel "
    ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The Next button serves as Finish on this final page.
    ''' </summary>
    ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonButtonFinish
        End Get
    End Property

    ''' <summary>
    ''' Back and Cancel are both disabled here, leaving Finish as the only way to close the wizard.
    ''' </summary>
    ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
        End Get
    End Property

    ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Always True unless m_NextEnable is changed, which this class never does.
            Return m_NextEnable
        End Get
    End Property

    Event OnNextEvent() Implements IWizardPanel.OnNextEvent

    Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            Return Me.m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            Me.m_WizardSetting = value
        End Set
    End Property
    ''' <summary>
    ''' Assigned by the wizard host through WizardSetting and read on Load for the device list and
    ''' the log-file table.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting


    Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

    ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleCompleteWizardPanel
        End Get
    End Property

    ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonButtonCancelToolTip
        End Get
    End Property

    Event OnBackEvent() Implements IWizardPanel.OnBackEvent

    Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        ' Always allows the cancel request.
        Return True 'キャンセルを許可する
    End Function

    Function DoNext() As Boolean Implements IWizardPanel.DoNext
        ' Always allows finishing.
        Return True 'Nextを許可する
    End Function

    Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    Private Sub lstDevice_DoubleClick(sender As Object, e As System.EventArgs) Handles lstDevice.DoubleClick
        ' Double-clicking a row acts like the log button, on the row the click selected.
        btnShowLogFile_Acs.PerformClick()
    End Sub

#End Region

#Region " 非使用のイベントの処理 "

    Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

#End Region

#Region " RefreshListView "
    Public Sub RefreshListView() Implements IWizardPanel.RefreshListView
    End Sub
#End Region

    ''' <summary>The device list's columns: the row's status, then the device's names, network and address.</summary>
    Private Sub initDeviceListView()
        m_ListViewControl = CGuiUtility.InitListView(lstDevice, "SelectStatus", "GroupName", "RegisterName", "TypeOfNetwork", "SysName", "HostAddress", "ModelName")
        ' Attached in code rather than with Handles, because sorting needs m_ListViewControl,
        ' which exists only after the line above.
        AddHandler lstDevice.ColumnClick, AddressOf listView_ColumnClick
    End Sub

End Class
End Namespace
