' Shows a multifunction device's basic information, last access and current status in three list
' views within a child view built on AbstractMfpView. The constructor hands the management, device
' and parameter objects to the base class, then myInit styles the lists and sets their columns
' from the parameter info. The view calls updateDisplay to show the device's information once when
' it loads, and again each time Refrash runs. Refrash first empties the lists and restamps the
' status heading. The two getIconIndex overloads turn a printer or scanner status into a state
' image index.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Namespace GUI.MdiChild.DeviceInfo
Public Class MfpDeviceInfo
    Inherits AbstractMfpView


    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        ' myInit reads m_ParameterInfo, which this class never assigns, so the base constructor
        ' has to run before it.
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()


    End Sub


#Region "初期化処理"
    ''' <summary>
    ''' Runs after InitializeComponent because it styles and adds columns to the designer-created
    ''' controls, which do not exist before that call.
    ''' </summary>
    Private Sub myInit()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)
        ' Each list takes its columns from its own parameter column set, paired in this order:
        ' basic info, last access, then status.
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, Me.lstDeviceBasicInfo)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, Me.lstLastAccess)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, Me.lstDeviceStatus)
        ' The heading gets the time the view was built; Refrash sets it again.
        grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString)
    End Sub
#End Region

#Region "状態一覧表示コントロールの初期化"
    ''' <summary>
    ''' Load fires once, so this first display needs no clearing, while later redisplays go through
    ''' Refrash, which clears first.
    ''' </summary>
    Private Sub MfpDeviceInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'デバイスからの情報を表示
        updateDisplay()
    End Sub
    ''' <summary>
    ''' Adds exactly one subitem either way, so the row keeps the same column count whether or not
    ''' the device was accessed. That subitem is either the no-access message or LastAccessDate in
    ''' the current culture's default format.
    ''' </summary>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
        If config.IsNoAccess() Then
            '前回アクセス時間がない場合
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))
            Return
        End If

        targetItem.SubItems.Add(config.LastAccessDate.ToString)
    End Sub


#End Region


    ''' <summary>
    ''' Returns an index into imgStatus, the state image list of lstDeviceStatus: 0 ready, caution,
    ''' attention or unknown; 1 not ready (disconnected); 2 paper or toner empty (Error1, Error2) or
    ''' fatal. Unlisted values fall to 0 and show the normal icon.
    ''' </summary>
    Private Function getIconIndex(ByVal currentStatus As DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus) As Integer
        Select Case currentStatus
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Attention
                Return 0
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Ready
                Return 0
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error1
                Return 2
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error2
                Return 2
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Fatal
                Return 2
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Caution
                Return 0
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.NotReady
                Return 1
            Case DataObjectV71.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' Scanner counterpart of the printer overload with the same mapping, so both kinds of status
    ''' share the three icons. For example, NotReady gives 1, Fatal gives 2, and Caution gives 0.
    ''' </summary>
    Private Function getIconIndex(ByVal currentStatus As DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus) As Integer
        Select Case currentStatus
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Attention
                Return 0
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Ready
                Return 0
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error1
                Return 2
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error2
                Return 2
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Fatal
                Return 2
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Caution
                Return 0
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.NotReady
                Return 1
            Case DataObjectV71.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Unknown
                Return 0
            Case Else
                Return 0
        End Select


    End Function

    ''' <summary>
    ''' Clears all three lists before updateDisplay so that a second display does not append its
    ''' rows after those already shown. It also resets the heading time to the moment of this
    ''' refresh.
    ''' </summary>
    Public Sub Refrash()
        lstDeviceBasicInfo.Items.Clear()
        lstLastAccess.Items.Clear()
        lstDeviceStatus.Items.Clear()
        grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString)
        updateDisplay()
    End Sub

End Class
End Namespace
