' Shows the device's group-affiliated application list in a list view and edits the app group of
' the selected entry through ctlAppSetting. Construction runs InitializeComponent and then myInit,
' which binds the app list from DeviceData, hands a baseline admin setting from DeviceDataB02 to a
' CControl helper, and prepares the panel. On Load, ObjectToGUI rebuilds the rows sorted
' numerically by AppId, selects the first row, and only then subscribes to DataChanged. After
' sorting, row positions no longer match app-list positions, so a row position is mapped through
' GetAppListIndex before data is read.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent

Namespace GUI.MdiChild.AdminSetting

    Public Class MfpAppSetting
        Inherits AbstractMfpView


        Private myMessageBox As CMessageBox
        Private myControl As CControl
        ''' <summary>
        ''' Passed to CreateViewSubItem with the ctlAppSetting type when the list view column is
        ''' built.
        ''' </summary>
        Private myTypeList() As CConst.TypeAdminSetting
        ''' <summary>
        ''' The app list taken from DeviceData in myInit; GUIToObject writes edits into it.
        ''' ObjectToGUI, CreateListView and the selection handler each declare a local with the same
        ''' name, so inside them only the Me.-qualified form refers to this field.
        ''' </summary>
        Private myAppListData As DataObjectV67.Device.AdminSetting.Permanent.CGroupAffiliationAppList
        ''' <summary>
        ''' The instance created here is replaced in myInit by the Copy of DeviceDataB02's admin
        ''' setting, which becomes CControl's baseline.
        ''' </summary>
        Private myBeforeData As New DataObjectV67.Device.CDeviceAdminSetting
        ''' <summary>
        ''' A position in lstSetting's sorted row order, not in myAppListData; GetAppListIndex
        ''' converts it. It stays 0 until a row with a known AppId is selected.
        ''' </summary>
        Private mySelectIndex As Integer = 0

        ''' <summary>
        ''' Constracter
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_DeviceInfo"></param>
        ''' <param name="_ParameterInfo"></param>
        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _DeviceInfo As DataObjectV67.CDevice, _
                       ByVal _ParameterInfo As CParameterInfo)
            ' myInit has to run after InitializeComponent, because it uses lstSetting,
            ' ctlAppSetting, ToolTip1 and the title labels, which only exist once the designer
            ' code has run.
            MyBase.new(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            Call Me.myInit()
        End Sub

        ''' <summary>
        ''' Initialize
        ''' </summary>
        Private Sub myInit()

            myMessageBox = New cmessagebox(m_ParameterInfo.MessageBoxTitle)
            myAppListData = m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            ' Taken before CControl is created, because the constructor on the next line receives
            ' it as its baseline.
            myBeforeData = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.Copy
            myControl = New CControl(Me, myBeforeData, Me.lstSetting, m_ParameterInfo, -1)

            CFormUtility.SetControlStyle(Me, ToolTip1)
            'パネルの初期化（パネル色、フォント）
            CTitle.InitPanel(Me.lblName, Me.lblTitle_Acs, Me.lblDetail)

            myControl.InitControl(CIT5Ph33PluginTypes.FunctionTreeNodeType.RegApp, _
                                  m_ParameterInfo, _
                                  m_DeviceInfo)

            ' Docks ctlAppSetting to fill its container before the list is initialised.
            Call Me.AllInitialize()

            'リストの初期化
            myControl.InitListView_Group(22, False)

        End Sub

        ''' <summary>
        ''' Initialize From
        ''' </summary>
        Private Sub InitForm()
            With Me.myControl
                'リストビューの初期化
                .BeginUpdateListView()

                .CreateViewSubItem("ColumnName_ctlAppSetting", _
                                    CConst.TypeAdminSetting.ctlAppSetting, myTypeList)

                ' CreateListView clears and refills the rows, so it runs between
                ' BeginUpdateListView and EndUpdateListView together with the column setup.
                Call CreateListView()

                ' After sorting, Items(0) holds the lowest numeric AppId. The handler is called
                ' directly so that ctlAppSetting shows that row and mySelectIndex points to it.
                If Me.lstSetting.Items.Count > 0 Then
                    Me.lstSetting.Items(0).Selected = True
                    lstSetting_SelectedIndexChanged(Nothing, New EventArgs())
                End If
                .EndUpdateListView()
            End With
        End Sub

        ''' <summary>
        ''' DataObject --> GUI
        ''' </summary>
        Private Sub ObjectToGUI()

            ' Skipped while lstSetting has no rows; InitForm below fills the list, and its
            ' first-row selection loads the detail control instead.
            If Me.myAppListData.Count > 0 AndAlso Me.lstSetting.Items.Count > 0 Then
                ' Maps the selected row to its position in the app list. If no AppId matches,
                ' GetAppListIndex falls back to 0.
                Dim myIndex As Integer = GetAppListIndex(mySelectIndex)
                Dim myAppListData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp = Me.myAppListData.Item(myIndex)

                Me.ctlAppSetting.SetData(myAppListData.AppGroupIndex, myAppListData.AppId, myAppListData.AppName)
                myAppListData = Nothing
            End If

            'リストビューの初期化
            Me.InitForm()

            ' Guards the row lookup, because mySelectIndex can be out of range for a list with
            ' fewer rows.
            If Me.lstSetting.Items.Count > Me.mySelectIndex Then
                Me.myControl.ReviewSubItem_Group(Me.lstSetting.Items(Me.mySelectIndex).SubItems(1).Text, m_DeviceInfo.DeviceData.DeviceAdminSetting)
            End If

            'ハンドラ処理追加
            Call Me.AddHandlerProcess()
        End Sub

        ''' <summary>
        ''' GUI --> DataObject
        ''' </summary>
        ''' <param name="objDeviceAdminSetting"></param>
        Public Sub GUIToObject(ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
            ' Reads the row at mySelectIndex: column 1 holds the AppId and column 3 the group
            ' name. GetData applies them to myAppListData.
            If Me.lstSetting.Items.Count > 0 Then
                With Me.lstSetting.Items(Me.mySelectIndex)
                    Me.ctlAppSetting.GetData(.SubItems(1).Text, .SubItems(3).Text, Me.myAppListData)
                End With
            End If
        End Sub

        ''' <summary>
        ''' createListView
        ''' </summary>
        Private Sub CreateListView()
            Dim myChkIndex As Integer = -1
            Dim myIndex As Integer = 0
            Dim myLvi As System.Windows.Forms.ListViewItem
            Dim myAppListData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
            Dim myAppId As Object = Nothing

            With Me.lstSetting
                .BeginUpdate()
                ' Keeps the first row's Tag before Clear; every rebuilt row gets that same Tag,
                ' which is Nothing on the first build.
                If Not Me.lstSetting Is Nothing Then
                    If Me.lstSetting.Items.Count > 0 Then
                        myAppId = Me.lstSetting.Items(0).Tag
                    End If
                End If
                .Items.Clear()
                ' Removing the sorter while adding means the rows are sorted only once, when the
                ' comparer is set again after the loop.
                .ListViewItemSorter = Nothing
                For Each myAppListData In Me.myAppListData
                    myLvi = .Items.Add("")
                    myLvi.Tag = myAppId
                    With myLvi
                        ' The column order (AppId at 1, AppName at 2, group name at 3, then a
                        ' blank column) is the layout that GUIToObject, GetAppListIndex,
                        ' ReviewSubItem and the comparer index into.
                        .SubItems.Add(myAppListData.AppId)
                        .SubItems.Add(myAppListData.AppName)
                        ' A group index without a matching group shows "-".
                        .SubItems.Add(Me.ctlAppSetting.GetGroupName(myAppListData.AppGroupIndex, "-"))
                        .SubItems.Add("")
                    End With
                    myIndex += 1
                Next
                .ListViewItemSorter = New ListViewItemComparer(1)
                .EndUpdate()
            End With
        End Sub

        ''' <summary>
        ''' Get Data from myAppList
        ''' </summary>
        ''' <returns></returns>
        Private Function GetAppListData(ByVal _AppId As String) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
            ' A linear search for the first entry whose AppId equals the given text; it returns
            ' Nothing when there is no match.
            Dim _TmpData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp = Nothing
            For Each _AppData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In Me.myAppListData
                If _AppData.AppId.Equals(_AppId) Then
                    _TmpData = _AppData
                    Exit For
                End If
            Next
            Return _TmpData
        End Function

        ''' <summary>
        ''' Get Data Index from myAppList
        ''' </summary>
        ''' <returns></returns>
        Private Function GetAppListIndex(ByVal intListIndex As Integer) As Integer
            Dim i As Integer = 0
            Dim myIndex As Integer = 0

            ' Counts positions until the row's AppId matches. With data order 5, 2, 9 and the
            ' sorted row 0 showing AppId 2, the result is 1.
            For Each _AppData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In Me.myAppListData
                If Me.lstSetting.Items(intListIndex).SubItems(1).Text = _AppData.AppId Then
                    myIndex = i
                    Exit For
                End If
                i += 1
            Next
            Return myIndex
        End Function

        ''' <summary>
        ''' Select Change
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub lstSetting_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSetting.SelectedIndexChanged
            If Me.lstSetting.SelectedIndices.Count > 0 Then
                ' Rows with a blank AppId are ignored, and so are AppIds missing from the app
                ' list, which leaves mySelectIndex unchanged.
                If Me.lstSetting.SelectedItems(0).SubItems(1).Text.Trim <> String.Empty Then
                    Dim myAppListData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp = Me.GetAppListData(Me.lstSetting.SelectedItems(0).SubItems(1).Text)
                    If Not IsNothing(myAppListData) Then
                        Me.mySelectIndex = Me.lstSetting.SelectedIndices(0)
                        ' Stores the app-list position (not the row position) as a string in the
                        ' form's Tag.
                        Me.Tag = Me.GetAppListIndex(Me.mySelectIndex).ToString
                        Me.ctlAppSetting.SetData(myAppListData.AppGroupIndex, myAppListData.AppId, myAppListData.AppName)
                    End If
                End If
            ElseIf Me.lstSetting.Items.Count = 0 Then
                Me.AllOff()
            End If
        End Sub

        ''' <summary>
        ''' 全てのコントロールを非表示
        ''' </summary>
        Private Sub AllOff()
            Me.ctlAppSetting.Visible = False
        End Sub

        ''' <summary>
        ''' コントロールの初期化
        ''' </summary>
        Private Sub AllInitialize()
            Me.ctlAppSetting.Dock = DockStyle.Fill
        End Sub

        ''' <summary>
        ''' ハンドラ処理追加
        ''' </summary>
        Private Sub AddHandlerProcess()
            AddHandler Me.ctlAppSetting.DataChanged, AddressOf Me.ctlAppSetting_DataChanged
        End Sub

        ''' <summary>
        ''' データの更新通知処理
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub ctlAppSetting_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.myControl.DataChengedProcess(CConst.TypeAdminSetting.ctlAppSetting, m_ParameterInfo, m_DeviceInfo)
        End Sub

        ''' <summary>
        ''' Form_Load
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub MfpAppSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

            Call Me.ObjectToGUI()
        End Sub

        ''' <summary>
        ''' リストに存在するFunction設定情報の状態を返す
        ''' </summary>
        ''' <returns>いずれかに変更があった場合、trueを返す</returns>
        Public Function ReviewSubItem() As DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            ' Unset never reaches the caller, because both branches below replace it.
            Dim myEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Unset
            If Me.lstSetting.Items.Count > Me.mySelectIndex Then

                Dim myGroupItemList As ArrayList = Utility.CAdmin.GetAppGroupItemList(True, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)
                ' Saves the current group as a string before the combo items are replaced. After
                ' SetComboBoxItem reloads the groups from OpenapiAppGroupList, the selection is
                ' restored only if one existed.
                Dim _strIndex As String = If(Me.ctlAppSetting.cmbAppGroup.SelectedValue Is Nothing, Nothing, Me.ctlAppSetting.cmbAppGroup.SelectedValue.ToString)
                ' ユーザー選択設定時も再設定する必要がある
                Me.ctlAppSetting.cmbReview = True
                CFormUtility.SetComboBoxItem(Me.ctlAppSetting.cmbAppGroup, _
                                         myGroupItemList)
                If _strIndex IsNot Nothing Then
                    Me.ctlAppSetting.cmbAppGroup.SelectedValue = _strIndex
                End If
                ' cmbReview is true only while the items are swapped and the selection is
                ' restored.
                Me.ctlAppSetting.cmbReview = False

                ' The edit state comes from the AppId of the row at mySelectIndex, compared
                ' against the current DeviceData admin setting.
                myEditFlag = Me.myControl.ReviewSubItem_Group(Me.lstSetting.Items(Me.mySelectIndex).SubItems(1).Text, m_DeviceInfo.DeviceData.DeviceAdminSetting)

            Else
                myEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End If
            Return myEditFlag
        End Function

    End Class

    ''' <summary>
    ''' Orders ListView rows by a column parsed as an integer, instead of the default text order.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private _column As Integer

        Public Sub New(ByVal col As Integer)
            _column = col
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Text that is not numeric makes CType throw. With "12" and "3", the result is 12 - 3
            ' = 9, which is positive, so "3" sorts before "12", unlike text ordering.
            Return CType(CType(x, ListViewItem).SubItems(_column).Text, Integer) - CType(CType(y, ListViewItem).SubItems(_column).Text, Integer)
        End Function
    End Class
End Namespace
