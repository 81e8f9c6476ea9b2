' Shows one MFP device's information in three list views: basic information, last access and
' current status. The constructor passes the management, device and parameter objects to the base
' view, builds the designer controls, and then runs myInit to style the lists and build their
' columns from the parameter settings. The Load event fills the display through updateDisplay.
' Refrash also calls updateDisplay, after it restamps the status heading and empties the lists.
' The helper methods add an access-time cell to a row and map a printer or scanner status to an
' index of 0, 1 or 2.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Status


#Region "変更履歴"
'2008/08/07 v3.2追加
#End Region

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' MFPのデバイス情報（Home）画面のクラス
''' </summary>
Partial Public Class MfpDeviceInfo
    Inherits AbstractMfpView

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <param name="_ParameterInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)

        ' The order matters here. The base constructor runs first, because myInit later reads
        ' m_ParameterInfo. InitializeComponent must then run before myInit, because myInit styles
        ' the list controls that InitializeComponent creates.
        MyBase.new(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
#End Region

#Region "My初期化処理"
    ''' <summary>
    ''' My初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        'コントロールのスタイルを設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'リストスタイルの設定
        CFormUtility.SetListViewStyle(Me.lstDeviceBasicInfo, Nothing, Nothing, False)
        ' All three lists get the same style call, with no extra arguments and False.
        CFormUtility.SetListViewStyle(Me.lstLastAccess, Nothing, Nothing, False)
        CFormUtility.SetListViewStyle(Me.lstDeviceStatus, Nothing, Nothing, False)

        'リストビューへカラムを追加
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, Me.lstDeviceBasicInfo)
        ' Each list takes its own column set from the parameter info, although all three go
        ' through CDeviceBasicInfo.ResetListColumns.
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, Me.lstLastAccess)
        CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, Me.lstDeviceStatus)

        '現在のステータス名
        Me.grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), Date.Now.ToString)
    End Sub
#End Region

#Region "MFP情報表示"
    ''' <summary>
    ''' MFPの情報を表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpDeviceInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Load fires only once, before the form is first shown. Later reloads go through Refrash
        ' instead.
        updateDisplay()

    End Sub
#End Region

#Region "その他操作"
    ''' <summary>
    ''' アクセス日時を設定
    ''' </summary>
    ''' <param name="targetItem">対象アイテム</param>
    ''' <param name="config">アクセス情報</param>
    ''' <remarks></remarks>
    Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
        'アクセス時間取得
        If config.IsNoAccess Then
            ' Either branch adds exactly one subitem. A row therefore keeps the same cell count
            ' whether or not the device was ever accessed.
            targetItem.SubItems.Add(CResource.GetResource("Message_NoAccess", "", ""))
        Else
            ' The date is formatted with the current culture's default date and time pattern.
            targetItem.SubItems.Add(config.LastAccessDate.ToString)
        End If
    End Sub
#End Region

#Region "ステータス"
    ''' <summary>
    ''' プリンタのステータスを取得します
    ''' </summary>
    ''' <param name="currentStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As CPrinterStatus.EDevicePrinterStatus) As Integer
        ' The statuses fall into three groups. Ready gives 1, Fatal, Error1 and Error2 give 2, and
        ' Attention, Caution, NotReady and UNKNOWN give 0. A value not listed falls through, and
        ' the function returns the Integer default of 0.
        Select Case currentStatus
            Case CPrinterStatus.EDevicePrinterStatus.Attention
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Caution
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Fatal
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error1
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.Error2
                Return 2
            Case CPrinterStatus.EDevicePrinterStatus.NotReady
                Return 0
            Case CPrinterStatus.EDevicePrinterStatus.Ready
                Return 1
            Case CPrinterStatus.EDevicePrinterStatus.UNKNOWN
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' スキャナのステータスを取得します
    ''' </summary>
    ''' <param name="currentStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIconIndex(ByVal currentStatus As CScannerStatus.EDeviceScannerStatus) As Integer
        ' The scanner mapping matches the printer one case by case. For example, Error1 gives 2
        ' for both, so a device with both units shows the same index scheme for each.
        Select Case currentStatus
            Case CScannerStatus.EDeviceScannerStatus.Attention
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Caution
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Fatal
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error1
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.Error2
                Return 2
            Case CScannerStatus.EDeviceScannerStatus.NotReady
                Return 0
            Case CScannerStatus.EDeviceScannerStatus.Ready
                Return 1
            Case CScannerStatus.EDeviceScannerStatus.UNKNOWN
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' 初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()

        ' The lists are emptied first so the reload does not stack new rows under the old ones.
        ' The status heading's time is set in myInit and updated here on each reload.
        Me.grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), Date.Now.ToString)
        Me.lstDeviceBasicInfo.Items.Clear()
        Me.lstLastAccess.Items.Clear()
        Me.lstDeviceStatus.Items.Clear()
        updateDisplay()

    End Sub
#End Region


End Class
End Namespace
