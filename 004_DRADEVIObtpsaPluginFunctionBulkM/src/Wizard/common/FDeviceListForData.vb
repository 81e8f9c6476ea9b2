' A WinForms dialog that shows a data value with its label above a list of devices, one row per
' entry of an assigned device collection. The caller sets the collection, IsAddr and CAbbrList
' before the form loads. On Load the form applies style and resources, builds the list columns
' through CDeviceListView, then fills the rows. The column layout decides which device field goes
' in each cell. Column clicks then sort through the same list control.
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.common
Public Class FDeviceListForData

#Region "プロパティ"

    ''' <summary>
    '''  DeviceManagementInfoCollection
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    ''' <summary>
    ''' Read only during Load, so it must be assigned before the form is shown; when left as Nothing
    ''' the list stays empty.
    ''' </summary>
    Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection
        Get
            Return m_DeviceManagementInfoCollection
        End Get
        Set(ByVal Value As CDeviceManagementInfoCollection)
            m_DeviceManagementInfoCollection = Value
        End Set
    End Property
    ''' <summary>
    '''  DeviceListSetting
    ''' </summary>
    Private m_DeviceListSetting As CAppGuiSetting

    ''' <summary>
    '''  AddrNo
    ''' </summary>
    Private m_AddrNo As String = ""

    ''' <summary>
    '''  DeviceAddrList
    ''' </summary>
    Private m_CAbbrList As CAbbrCollection
    ''' <summary>
    ''' Matched to the devices by position: row i of the list takes its AddrNo text from entry i, so
    ''' this needs at least as many entries as the device collection whenever IsAddr is True.
    ''' </summary>
    Public Property CAbbrList() As CAbbrCollection
        Get
            Return m_CAbbrList
        End Get
        Set(ByVal Value As CAbbrCollection)
            m_CAbbrList = Value
        End Set
    End Property

    ''' <summary>
    '''  IsAddr
    ''' </summary>
    Private m_IsAddr As Boolean = False
    ''' <summary>
    ''' When True, initListView asks for the extra "AddrNo" column; it must be set before Load to
    ''' take effect.
    ''' </summary>
    Public Property IsAddr() As Boolean
        Get
            Return m_IsAddr
        End Get
        Set(ByVal Value As Boolean)
            m_IsAddr = Value
        End Set
    End Property

    ''' <summary>
    '''  Set Data Value property
    ''' </summary>
    Public Property DataLabel() As String
        Get
            Return lblDataName.Text
        End Get
        Set(ByVal Value As String)
            lblDataName.Text = Value
        End Set
    End Property

    ''' <summary>
    '''  Set Data Value property
    ''' </summary>
    Public Property Data() As String
        Get
            Return txtData.Text
        End Get
        Set(ByVal Value As String)
            txtData.Text = Value
        End Set
    End Property

    Private listCountLable As String = CResourceUtility.getResource("Count_Device")

    ''' <summary>
    ''' Keeps the clicked column, then sorts through m_ListViewControl. That control must already be
    ''' built before any column is clicked.
    ''' </summary>
    ''' <summary>The page's device list (its first column the row's own text).</summary>
    Private Sub initListView()
        ' Passing an empty name array leaves the AddrNo column out, so CAbbrList is never read
        ' when IsAddr is False.
        m_ListViewControl = CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, If(m_IsAddr, New String() {"AddrNo"}, New String() {}))
        ' Removing before adding keeps exactly one handler attached even if the list is
        ' initialised more than once.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    ''' <summary>
    ''' m_SortColumn stays -1 until the first click; after that it holds the last clicked column.
    ''' </summary>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' クリックされた列番号を保持する
        m_SortColumn = e.Column
        ' ソートする
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub
#End Region

#Region "メンバー変数"
    '''<summary>選択されたカラム番号を保持する</summary>
    Private m_SortColumn As Integer = -1
    '''<summary>使用するListViewControlを保持する</summary>
    Private m_ListViewControl As CListViewControl
#End Region

#Region "内部関数"
    ''' <summary>
    ''' DeviceInfoをリストに表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showDeviceManagementInfoCollection()

        If m_DeviceManagementInfoCollection Is Nothing Then
            Return
        End If
        ' リストビューアイテム
        Dim objDeviceListViewItem As System.Windows.Forms.ListViewItem

        Dim colListViewItems As New System.Collections.ArrayList

        Dim i As Integer = 0

        ' Only the displayed columns, in display order, are walked, so cell positions follow this
        ' collection rather than any fixed field order.
        Dim columnDefineCollection As CListViewColumnDefineCollection = _
            m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection

        Dim stritem As String = ""

        ' listView をクリアする
        ltvDeviceList.Items.Clear()

        Dim columnIndex As Integer

        ' 取得した機器管理情報をリストに表示する
        For Each objDeviceManagementInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection

            objDeviceListViewItem = New System.Windows.Forms.ListViewItem

            ' The host address is kept on each row so that a row can be traced back to its device
            ' whatever columns are shown.
            objDeviceListViewItem.Tag = objDeviceManagementInfo.HostAddress

            For columnIndex = 0 To columnDefineCollection.Count - 1
                Select Case columnDefineCollection(columnIndex).ColumnName
                    Case "GroupName"
                        stritem = objDeviceManagementInfo.GroupName
                    Case "RegisterName"
                        stritem = objDeviceManagementInfo.RegisterName
                    Case "TypeOfNetwork"
                        stritem = objDeviceManagementInfo.TypeOfNetwork
                    Case "SysName"
                        stritem = objDeviceManagementInfo.SysName
                    Case "HostAddress"
                        stritem = objDeviceManagementInfo.HostAddress
                    Case "ModelName"
                        stritem = objDeviceManagementInfo.ModelName
                    Case "AddrNo"
                        ' Uses the row counter i and not the column index, which pairs each device
                        ' with the CAbbrList entry in the same position.
                        stritem = m_CAbbrList(i).DispAbbrNo
                End Select

                ' The first displayed column becomes the item's own text and later columns become
                ' sub-items, matching how a ListViewItem maps to columns.
                If columnIndex = 0 Then
                    objDeviceListViewItem.Text = stritem
                Else
                    objDeviceListViewItem.SubItems.Add(stritem)
                End If
            Next

            i = i + 1

            colListViewItems.Add(objDeviceListViewItem)
        Next

        ' 配列の準備 
        Dim arrListViewItems(colListViewItems.Count - 1) As System.Windows.Forms.ListViewItem

        For idx As Integer = 0 To colListViewItems.Count - 1
            arrListViewItems(idx) = CType(colListViewItems(idx), System.Windows.Forms.ListViewItem)
        Next

        ' リストビューに追加
        ltvDeviceList.Items.AddRange(arrListViewItems)


        ' The label text serves as a format template with the row count as its argument; for
        ' example, three devices turn a "{0}" placeholder into "3".
        lblListCount.Text = String.Format(lblListCount.Text, i)

    End Sub
#End Region

#Region "画面処理"

    Private Sub FDeviceListForData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CUtil.InitFormStyle(Me)


        ' The current label text is saved because the resource pass below may overwrite it, and it
        ' is restored right after so that a caller-set DataLabel survives.
        Dim strDataLabel As String = lblDataName.Text

        CResourceUtility.SetResource(Me, Me.ToolTip1)

        lblDataName.Text = strDataLabel

        ' ListViewの初期化
        Me.initListView()

        ' 機器管理情報をリストに表示する
        showDeviceManagementInfoCollection()
    End Sub

    ''' <summary>
    '''  [Click]      ヘルプリンクを押す
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        'ヘルプファイルの表示
        System.Windows.Forms.Help.ShowHelp(Me, _
            Me.HelpProvider1.HelpNamespace, _
            Me.HelpProvider1.GetHelpNavigator(Me), _
            Me.HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region


End Class
End Namespace
