' Shows one device's information in a Windows Forms view built on AbstractMfpView, which receives
' the device management info, the device and the parameter info. The constructor hands these to
' the base class, builds the designer controls and then runs myInit. myInit styles the form and
' three list views, sets each list's columns and stamps the status group caption with the current
' time. The Load event and Refrash both fill the view through updateDisplay. SetAccessTime adds a
' last-access cell to a row, and the getIconIndex overloads turn a printer or scanner state into
' an icon index of 0, 1 or 2.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminInfo.Status
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Namespace GUI.MdiChild.DeviceInfo
''' --------------------------------------------------------------------------------
''' <summary>
'''   機器情報 Panel Control
''' </summary>
''' <remarks>
'''   機器情報 Panel Control.
''' </remarks>
''' --------------------------------------------------------------------------------
Public Class MfpDeviceInfo
    Inherits AbstractMfpView

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">装置管理情報</param>
    ''' <param name="_DeviceInfo">装置情報</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' The base constructor runs before anything else. myInit later reads m_ParameterInfo, and
        ' this class never assigns that field itself.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        '        この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '        InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   初期化処理を行う。
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub myInit()
        ' コントローラーにスタイルを適用する
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' リストビューにスタイルを適用する。
        CFormUtility.SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
        ' Each of the three lists is styled the same way: no extra arguments and the flag set to
        ' False. A list added to the form would need the same call to match the others.
        CFormUtility.SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)

        ' Each list takes its column layout from its own setting in the parameter info, and all
        ' three use the same helper. These calls must come after InitializeComponent, because the
        ' list views only exist once it has run.
        Call CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, lstDeviceBasicInfo)
        Call CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, lstLastAccess)
        Call CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, lstDeviceStatus)

        ' The resource text is a format string whose placeholder gets the current date and time in
        ' the current culture's format. The time is taken once, when the view is built. Refrash
        ' only clears and refills the lists, so it leaves this caption as it is.
        Me.grpDeviceStatus.Text = String.Format(Library.CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())
    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Form start
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub MfpDeviceInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' display.
        updateDisplay()

    End Sub
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   アクセス時間を設定する。
    ''' </summary>
    ''' <param name="targetItem">ListViewItem</param>
    ''' <param name="config">CLoadConfig</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Private Overloads Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)

        '  Noアクセスの場合は、Noアクセスのメッセージを設定する。
        If config.IsNoAccess Then
            ' A no-access device gets a message in place of a date. Either branch adds exactly one
            ' sub-item, so the row's cells stay in line with the list's columns.
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))
        Else
            ' The date is shown with the default ToString, so its format follows the current
            ' culture.
            targetItem.SubItems.Add(config.LastAccessDate.ToString)
        End If
    End Sub
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   ステータスに応じたアイコンを取得する
    ''' </summary>
    ''' <param name="currentStatus">Deviceの状態</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Private Overloads Function getIconIndex(ByVal currentStatus As CPrinterStatus.EDevicePrinterStatus) As Integer
        ' Returns an index into imgStatus, the state image list of lstDeviceStatus, so images 0, 1
        ' and 2 must exist in its image stream. Fatal gives 1; Caution, Error1 and Error2 give 2;
        ' every other state, including Unknown and any value not listed, gives 0.
        Select Case currentStatus
            Case CPrinterStatus.EDevicePrinterStatus.Ready
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.NotReady
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Caution
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error1
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error2
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Attention
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Fatal
                Return 1
            Case CPrinterStatus.EDevicePrinterStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   ステータスに応じたアイコンを取得する
    ''' </summary>
    ''' <param name="currentStatus">Deviceの状態</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Private Overloads Function getIconIndex(ByVal currentStatus As CScannerStatus.EDeviceScannerStatus) As Integer
        ' This is the same mapping as the printer overload, state by state: Fatal gives 1;
        ' Caution, Error1 and Error2 give 2; all other states give 0. A printer and a scanner in
        ' the same state therefore show the same icon, and a change to one overload should be made
        ' to the other as well.
        Select Case currentStatus
            Case CScannerStatus.EDeviceScannerStatus.Ready
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.NotReady
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Caution
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error1
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error2
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Attention
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Fatal
                Return 1
            Case CScannerStatus.EDeviceScannerStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   デバイス情報を再描画する
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Sub Refrash()
        ' All three lists are emptied before updateDisplay runs again, so each refresh starts from
        ' empty lists rather than adding to the rows already shown.
        lstDeviceBasicInfo.Items.Clear()
        lstLastAccess.Items.Clear()
        lstDeviceStatus.Items.Clear()
        Call updateDisplay()
    End Sub

End Class
End Namespace
