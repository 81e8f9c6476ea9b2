' Shows a device's basic info, last-access info and current status in three list views. The
' constructor passes the management, device and parameter objects to the base view and builds the
' designer controls. myInit then styles the lists and sets their columns from the parameter info.
' Both the Load handler and Refrash fill the lists through updateDisplay. Two getIconIndex
' overloads turn a printer or scanner status into an image index, and SetAccessTime adds one
' access-time cell to a row.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Status

Namespace GUI.MdiChild.DeviceInfo
	''' <summary>
	''' MFP装置ビュークラス
	''' </summary>
	Public Class MfpDeviceInfo

        Inherits AbstractMfpView

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
			MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

			InitializeComponent()

			' myInit reads m_ParameterInfo and styles the list views, so it runs only after the
			' base constructor and InitializeComponent have both finished.
			myInit()
		End Sub


		Private Sub myInit()
			CFormUtility.SetControlStyle(Me, ToolTip1)

			CFormUtility.SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
			CFormUtility.SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
			CFormUtility.SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)

			' Each list gets its own column set from the parameter info; Refrash clears only the
			' items, so these columns stay for the life of the view.
			Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, lstDeviceBasicInfo)
			Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, lstLastAccess)
			Utility.CDeviceBasicInfo.ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, lstDeviceStatus)
			' The time in the title is taken when the view is built, and again by Refrash.
			grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())

		End Sub

		''' <summary>
		''' フォームロードイベント
		''' </summary>
		Private Sub MfpDeviceInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			updateDisplay()
		End Sub

		Private Sub SetAccessTime(ByRef targetItem As ListViewItem, ByVal config As CLoadConfig)
			' A device that was never accessed gets the resource text instead of a date, so the
			' cell is always filled with something.
			If config.IsNoAccess() Then
				targetItem.SubItems.Add(Library.CResource.GetResource("Message_NoAccess", "", ""))

			Else
				targetItem.SubItems.Add(config.LastAccessDate.ToString)

			End If
		End Sub

        Private Function getIconIndex(ByVal currentStatus As CPrinterStatus.EDevicePrinterStatus) As Integer
			' Ready, Unknown, Attention, Caution and any unlisted value map to 0, NotReady maps to
			' 1, and Error1, Error2 and Fatal map to 2.
			Select Case currentStatus
				Case CPrinterStatus.EDevicePrinterStatus.Ready
					Return 0
				Case CPrinterStatus.EDevicePrinterStatus.Unknown
					Return 0
				Case CPrinterStatus.EDevicePrinterStatus.Error1
					Return 2
				Case CPrinterStatus.EDevicePrinterStatus.Error2
					Return 2
				Case CPrinterStatus.EDevicePrinterStatus.Fatal
					Return 2
				Case CPrinterStatus.EDevicePrinterStatus.Attention
					Return 0
				Case CPrinterStatus.EDevicePrinterStatus.NotReady
					Return 1
				Case CPrinterStatus.EDevicePrinterStatus.Caution
					Return 0
				Case Else
					Return 0
			End Select
		End Function

        Private Function getIconIndex(ByVal currentStatus As CScannerStatus.EDeviceScannerStatus) As Integer
            ' This is the same mapping as the printer overload, so a scanner and a printer in the
            ' same state get the same index; keep both overloads in step when a state is added.
            Select Case currentStatus
                Case CScannerStatus.EDeviceScannerStatus.Ready
                    Return 0
                Case CScannerStatus.EDeviceScannerStatus.Unknown
                    Return 0
                Case CScannerStatus.EDeviceScannerStatus.Error1
                    Return 2
                Case CScannerStatus.EDeviceScannerStatus.Error2
                    Return 2
                Case CScannerStatus.EDeviceScannerStatus.Fatal
                    Return 2
                Case CScannerStatus.EDeviceScannerStatus.Attention
                    Return 0
                Case CScannerStatus.EDeviceScannerStatus.NotReady
                    Return 1
                Case CScannerStatus.EDeviceScannerStatus.Caution
                    Return 0
                Case Else
                    Return 0
            End Select
        End Function


		Public Sub Refrash()

            ' The rows are cleared before updateDisplay runs, so a refresh replaces them instead
            ' of adding a second copy below the old ones.
            lstDeviceBasicInfo.Items.Clear()
			lstLastAccess.Items.Clear()
			lstDeviceStatus.Items.Clear()
			grpDeviceStatus.Text = String.Format(CResource.GetResource("Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())

            updateDisplay()

		End Sub
	End Class
End Namespace
