' A window that shows one device's basic information, last access times and current status in
' three list views. The constructor passes the management info, device and parameter info to the
' base class, builds the designer controls, then styles the lists and sets their columns from
' column settings in m_ParameterInfo. The Load event fills the lists through updateDisplay.
' Refrash empties the lists and renews the caption time before calling updateDisplay again, so
' each refill starts from empty lists, as on Load.
Option Explicit On 
Option Strict On


Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Processing.Flow

Namespace GUI.MdiChild.DeviceInfo
    Public Class MfpDeviceInfo
        Inherits AbstractMfpView

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">装置管理情報</param>
        ''' <param name="_DeviceInfo">装置情報</param>
        ''' <param name="_ParameterInfo">プラグインの設定情報(画面上に保持)</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV42.CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base constructor must be the first statement; myInit comes only after
            ' InitializeComponent because it styles and sets columns on controls that call
            ' creates.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。

            Me.myInit()
        End Sub

#End Region

#Region "初期化処理"
        ''' <summary>
        ''' 初期化処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub myInit()
            '２．コントロールのスタイル設定
            Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
            ' The form-wide style and tooltip are set first, then each of the three list views
            ' gets the same list style with identical arguments.
            Library.CFormUtility.SetListViewStyle(Me.lstDeviceBasicInfo, Nothing, Nothing, False)
            Library.CFormUtility.SetListViewStyle(Me.lstLastAccess, Nothing, Nothing, False)
            Library.CFormUtility.SetListViewStyle(Me.lstDeviceStatus, Nothing, Nothing, False)

            '１．リストビューの初期化
            CDeviceBasicInfo.ResetListColumns(Me.m_ParameterInfo.DeviceBasicInfoColumn, Me.lstDeviceBasicInfo)
            ' Each list view takes its own column set from m_ParameterInfo: basic info, last
            ' access and status. All three go through the same CDeviceBasicInfo.ResetListColumns
            ' helper.
            CDeviceBasicInfo.ResetListColumns(Me.m_ParameterInfo.DeviceLastAccessInfoColumn, Me.lstLastAccess)
            CDeviceBasicInfo.ResetListColumns(Me.m_ParameterInfo.DeviceStatusInfoColumn, Me.lstDeviceStatus)
            '   現在のステータス
            grpDeviceStatus.Text = String.Format(Library.CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())
        End Sub
#End Region

#Region "フォーム系"
        ''' <summary>
        ''' Fills the lists once when the form is first shown; later updates go through Refrash.
        ''' </summary>
        Private Sub MfpDeviceInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            updateDisplay()
        End Sub

#End Region


#Region "アクセス日時の設定"
        ''' <summary>
        ''' アクセス日時の設定
        ''' </summary>
        ''' <param name="targetItem">表示先リストビューアイテム</param>
        ''' <param name="config">設定情報</param>
        ''' <remarks></remarks>
        Private Overloads Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As InterfaceDefine.DeviceManagement.CLoadConfig)
            ' Exactly one subitem is added in either branch, so the row keeps the same number of
            ' cells whether or not the device was accessed. With no access, a localized message
            ' takes the place of the date.
            If config.IsNoAccess = True Then
                targetItem.SubItems.Add(Library.CResource.GetResource("Message_NoAccess", "", ""))
            Else
                ' The date is written with the default ToString of LastAccessDate, so its format
                ' follows the current culture.
                targetItem.SubItems.Add(config.LastAccessDate.ToString)
            End If
        End Sub
#End Region

#Region "StatusIcon index"


        ''' <summary>
        ''' アイコンindex(印刷機ステータス）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function getIconIndex(ByVal currentStatus As DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus) As Integer
            ' Ready maps to 1; Error1, Error2 and Fatal map to 2. Every other state maps to 0,
            ' including Attention, Caution, NotReady, Unknown and any value not listed. For
            ' example, Fatal gives 2 and Caution gives 0.
            Select Case currentStatus
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Attention
                    Return 0
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Caution
                    Return 0
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error1
                    Return 2
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Error2
                    Return 2
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Fatal
                    Return 2
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.NotReady
                    Return 0
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Ready
                    Return 1
                Case DataObjectV42.Device.AdminInfo.Status.CPrinterStatus.EDevicePrinterStatus.Unknown
                    Return 0
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' アイコンindex(スキャナー機ステータス）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function getIconIndex(ByVal currentStatus As DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus) As Integer
            ' This scanner overload gives the same index as the printer overload for each state of
            ' the same name. The overload is chosen by the enum type of the argument.
            Select Case currentStatus
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Attention
                    Return 0
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Caution
                    Return 0
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error1
                    Return 2
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Error2
                    Return 2
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Fatal
                    Return 2
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.NotReady
                    Return 0
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Ready
                    Return 1
                Case DataObjectV42.Device.AdminInfo.Status.CScannerStatus.EDeviceScannerStatus.Unknown
                    Return 0
                Case Else
                    Return 0
            End Select
        End Function

#End Region

        ''' <summary>
        ''' 更新
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Refrash()
            ' All three lists are emptied before refilling, so updateDisplay starts from the same
            ' empty state it had on Load. The timestamp in the status group caption is renewed.
            Me.lstDeviceBasicInfo.Items.Clear()
            Me.lstLastAccess.Items.Clear()
            Me.lstDeviceStatus.Items.Clear()
            ' The caption shows the local time at which this refresh ran, in the current culture's
            ' default date format, in the same way as myInit sets it.
            grpDeviceStatus.Text = String.Format(Library.CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())

            ' updateDisplay runs last, after the clears, so it works on the same empty lists it
            ' had on Load.
            Me.updateDisplay()
        End Sub

    End Class
End Namespace
