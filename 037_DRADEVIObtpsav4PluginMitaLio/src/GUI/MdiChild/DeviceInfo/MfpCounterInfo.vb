' Fills the lstCounter list view with the device's counters, four cells per row: group heading,
' category, item label and value. myInit sizes the last column to fill the remaining width.
' updateDisplay then appends rows in a fixed order: total counters, copy, print and scan/fax
' counters (one row per enum member with a non-negative value), then per-size counters.
' updateDisplay only appends rows, so the load handler calls it once on the empty list, and
' Refrash clears the list before calling it again. Labels come from resource keys built from fixed
' names, enum member names or data codes.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v2.Library.code
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.MdiChild.DeviceInfo
''' <summary>
''' カウンタ情報
''' </summary>
''' <remarks></remarks>
Public Class MfpCounterInfo
    Inherits AbstractMfpView

#Region "コンストラクタ"
    Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _DeviceInfo As v4.DataObjectV401.CDevice, _
            ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' myInit needs the list view that InitializeComponent creates. It also uses the column
        ' widths that ResetListColumns sets from the parameters.
        myInit()
    End Sub
#End Region

#Region "初期化処理"
    ''' <summary>
    ''' クラス生成時の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ''コントロールとツールチップのスタイルを設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        ''リストビューの初期化
        CFormUtility.SetListViewStyle(Me.lstCounter, Nothing, Nothing, False)

        ''カラム幅をパラメータの設定に従う
        Plugin.MitaLio.Utility.CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, Me.lstCounter)

        Dim intSum As Integer = 0
        Dim intColumnW As Integer
        ' The loop adds up every column except the last, allowing 6 extra pixels per column.
        For i As Integer = 0 To Me.lstCounter.Columns.Count - 2
            intSum += Me.lstCounter.Columns(i).Width + 6
        Next
        ' The last column gets the rest of the list width, with a minimum of 20. For example, with
        ' a width of 500 and columns of 100, 120 and 80, the sum is 106 + 126 + 86 = 318, so the
        ' last column is 182. With a width of 300, the result is -18, which is raised to 20.
        intColumnW = lstCounter.Width - intSum
        If intColumnW < 20 Then
            intColumnW = 20
        End If
        lstCounter.Columns(lstCounter.Columns.Count - 1).Width = intColumnW
    End Sub
#End Region

#Region "イベント"
    Private Sub MfpCounterInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is empty on first load, so no Clear is needed here. Refrash clears it before
        ' the next call.
        updateDisplay()
    End Sub

#End Region

#Region "内部処理"
    Private Sub updateDisplay()
        ' All six counter collections are read from the device object once at the start. Only the
        ' mode collection is never used below.
        Dim objTotalCounterinfoList As Device.AdminInfo.Counter.CTotalCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
        Dim objCopyCounterInfoList As Device.AdminInfo.Counter.CCopyCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
        Dim objPrintCounterInfoList As Device.AdminInfo.Counter.CPrintCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
        Dim objScanFaxCounterInfoList As Device.AdminInfo.Counter.CScanFaxCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
        Dim objModeCounterInfoList As Device.AdminInfo.Counter.Parameter.CModeCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
        Dim objBySizeCounterInfoList As Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList = Me.m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList

        ' グルーピング用
        Dim strGrouping As String

        ' 総合計
        ' ******************************************************************************
        ' 情報取得
        Dim strTotalCounterTypeText As String
        ' 件数
        Dim strTotalCounter As String
        ' 単位
        Dim strTotalCounterUnit As String

        strTotalCounterTypeText = CResource.GetResource("Message_Counter_TotalCounter", "", "")
        strTotalCounter = CResource.GetResource("Message_Counter_TotalCounter.Total", "", "")
        strTotalCounterUnit = "-"

        ' 総合計：全体カウンタ
        ' 1行目だけグルーピング
        Dim objLvi As ListViewItem = Me.lstCounter.Items.Add(strTotalCounterTypeText)
        objLvi.SubItems.Add(strTotalCounter)
        objLvi.SubItems.Add(strTotalCounterUnit)
        ' Total counter rows are added without checking the value, unlike the sections below,
        ' which skip negative values. The unit column always shows "-".
        objLvi.SubItems.Add(objTotalCounterinfoList.GetByType(Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Total).ToString())

        ' 総合計：両面カウンタ
        objLvi = Me.lstCounter.Items.Add("")
        objLvi.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
        objLvi.SubItems.Add(strTotalCounterUnit)
        objLvi.SubItems.Add(objTotalCounterinfoList.GetByType(Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString())

        ' 総合計：原稿カウンタ
        objLvi = Me.lstCounter.Items.Add("")
        objLvi.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
        objLvi.SubItems.Add(strTotalCounterUnit)
        objLvi.SubItems.Add(objTotalCounterinfoList.GetByType(Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Document).ToString())

        ' 総合計：用紙カウンタ
        objLvi = Me.lstCounter.Items.Add("")
        objLvi.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
        objLvi.SubItems.Add(strTotalCounterUnit)
        objLvi.SubItems.Add(objTotalCounterinfoList.GetByType(Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Paper).ToString())

        ' 総合計：総合計（大）カウンタ
        objLvi = Me.lstCounter.Items.Add("")
        objLvi.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.TotalLarge", "", ""))
        objLvi.SubItems.Add(strTotalCounterUnit)
        objLvi.SubItems.Add(objTotalCounterinfoList.GetByType(Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.TotalLarge).ToString())

        ' 総合計ここまで
        ' ******************************************************************************

        ' グルーピング準備
        strGrouping = CResource.GetResource("Message_Counter_Function", "", "")

        ' コピーカウンタ
        ' ******************************************************************************
        ' 大カウント部門種別テキスト
        Dim strTotalCopyCounterTypeText As String
        Dim objCopyCounterType As Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType

        ' 大カウント部門に紐付く件数
        Dim intTotalCopyCounterCount As Long

        ' 大カウント部門毎にデータ探し
        strTotalCopyCounterTypeText = CResource.GetResource("Message_Counter_Function.CopyCounter", "", "")
        ' Enum.GetValues returns the members sorted by value, and this sets the row order. Each
        ' member name also forms the resource key for its label, such as
        ' "Message_Counter_CopyCounter." followed by the name.
        Dim objArrTotalCopyCounterType As Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType() = CType([Enum].GetValues(GetType(Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType)), Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType())
        For Each objCopyCounterType In objArrTotalCopyCounterType
            ' The count is held in a Long, so the negative default and large counter values both
            ' fit, and the test below filters them.
            intTotalCopyCounterCount = objCopyCounterInfoList.GetByType(objCopyCounterType)
            ' デフォルトは-2147483648
            If intTotalCopyCounterCount >= 0 Then
                objLvi = Me.lstCounter.Items.Add(strGrouping)
                objLvi.SubItems.Add(strTotalCopyCounterTypeText)
                ' 最初の一行以降は空白に
                strGrouping = ""
                strTotalCopyCounterTypeText = ""
                ' 小部門と件数をセット
                objLvi.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & objCopyCounterType.ToString(), "", ""))
                objLvi.SubItems.Add(intTotalCopyCounterCount.ToString())
            End If
        Next
        ' コピーカウンタここまで
        ' ******************************************************************************

        ' プリントカウンタ
        ' ******************************************************************************
        Dim objPrintCounterType As Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType
        Dim longTotalPrintCounterCount As Long

        Dim strPrintCounterText As String

        ' The print section follows the copy pattern: one row per enum member with a non-negative
        ' value, and the category text only on its first row.
        strPrintCounterText = CResource.GetResource("Message_Counter_Function.PrintCounter", "", "")
        Dim objArrTotalPrintCounterType As Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType() = CType([Enum].GetValues(GetType(Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType)), Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType())

        For Each objPrintCounterType In objArrTotalPrintCounterType
            longTotalPrintCounterCount = objPrintCounterInfoList.GetByType(objPrintCounterType)
            ' デフォルトは-2147483648
            If longTotalPrintCounterCount >= 0 Then
                objLvi = Me.lstCounter.Items.Add(strGrouping)
                objLvi.SubItems.Add(strPrintCounterText)
                strGrouping = ""
                strPrintCounterText = ""
                objLvi.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & objPrintCounterType.ToString, "", ""))

                objLvi.SubItems.Add(longTotalPrintCounterCount.ToString)
            End If
        Next

        ' プリントカウンタここまで
        ' ******************************************************************************

        ' スキャンファックスカウンタ
        ' ******************************************************************************
        Dim objTotalScanFaxCounterType As Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType

        Dim longTotalScanFaxCounterCount As Long
        Dim strScanFaxCounterText As String

        strScanFaxCounterText = CResource.GetResource("Message_Counter_Function.ScanFaxCounter", "", "")
        ' The scan/fax section uses the same enum-driven, negative-skipping pattern. Its resource
        ' prefix is "Message_Counter_ScanFaxCounter.".
        Dim objArrScanFaxCounterType As Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType() = CType([Enum].GetValues(GetType(Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType)), Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType())

        For Each objTotalScanFaxCounterType In objArrScanFaxCounterType
            longTotalScanFaxCounterCount = objScanFaxCounterInfoList.GetByType(objTotalScanFaxCounterType)
            ' デフォルトは-2147483648
            If longTotalScanFaxCounterCount >= 0 Then
                objLvi = Me.lstCounter.Items.Add(strGrouping)
                objLvi.SubItems.Add(strScanFaxCounterText)
                strGrouping = ""
                strScanFaxCounterText = ""
                objLvi.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & objTotalScanFaxCounterType.ToString, "", ""))
                objLvi.SubItems.Add(longTotalScanFaxCounterCount.ToString)
            End If
        Next
        ' スキャンファックスカウンタここまで
        ' ******************************************************************************

        ' サイズ別カウンタ
        ' ******************************************************************************
        Dim strBySizeCounterText As String

        ' BySizeの情報取得
        Dim objBySizeInfoCounter As Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

        Dim strBySizeSizeText As String
        Dim strBySizePaperTypeText As String


        strBySizeCounterText = CResource.GetResource("Message_Counter_BySizeCounter", "", "")
        ' By-size rows follow the collection's own order. Size and paper type labels are looked up
        ' from each entry's SizeCode and PaperType codes.
        For intBySizeCntLoop As Integer = 0 To objBySizeCounterInfoList.Count - 1
            objBySizeInfoCounter = objBySizeCounterInfoList.Item(intBySizeCntLoop)
            strBySizeSizeText = CResource.GetResource("Message_Counter_BySize." & objBySizeInfoCounter.SizeCode, "", "")
            strBySizePaperTypeText = CResource.GetResource("Message_Counter_PaperType." & objBySizeInfoCounter.PaperType, "", "")

            ' A row is added only when both lookups return text, and neither text contains the
            ' string "DRADEVIO.bt.psa.v3.Plugin.Ms1Ph10Plugin". An entry that fails any check
            ' produces no row.
            If strBySizeSizeText IsNot Nothing Then
                If strBySizePaperTypeText IsNot Nothing Then
                    If strBySizePaperTypeText.IndexOf("DRADEVIO.bt.psa.v3.Plugin.Ms1Ph10Plugin") < 0 Then
                        If strBySizeSizeText.IndexOf("DRADEVIO.bt.psa.v3.Plugin.Ms1Ph10Plugin") < 0 Then
                            ' The by-size heading is cleared after the first row added, so only
                            ' that row carries it.
                            objLvi = Me.lstCounter.Items.Add(strBySizeCounterText)
                            strBySizeCounterText = ""
                            objLvi.SubItems.Add(strBySizeSizeText)
                            objLvi.SubItems.Add(strBySizePaperTypeText)
                            ' The size and paper type fill the category and item columns here, and
                            ' the entry's Count goes in the value column.
                            objLvi.SubItems.Add(objBySizeInfoCounter.Count)
                        End If
                    End If

                End If
            End If
        Next
        ' サイズ別カウンタここまで
        ' ******************************************************************************

    End Sub
#End Region

#Region "パブリックメソッド"
    Public Sub Refrash()
        ' Clearing first is needed because updateDisplay appends rows; without it, every refresh
        ' would duplicate all counter rows.
        Me.lstCounter.Items.Clear()
        Me.updateDisplay()
    End Sub
#End Region
End Class
End Namespace
