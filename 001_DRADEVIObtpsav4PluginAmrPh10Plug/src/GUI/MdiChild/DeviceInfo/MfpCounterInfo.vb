' Fills the lstCounter list view with a device's counter readings, one row per counter. The
' constructor builds the controls, then myInit styles them and sizes the columns. The Load event
' calls updateDisplay once. updateDisplay reads the counter lists from m_DeviceInfo and appends
' rows for total, copy, print, scan/fax and by-size counters. Refrash empties the list and
' rebuilds it. m_DeviceManagementInfo.SysObjectId decides how two paper type names are labelled in
' the by-size rows.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility

Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace GUI.MdiChild.DeviceInfo
    Public Class MfpCounterInfo
        Inherits AbstractMfpView

        ''' <summary>
        '''  コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceInfo">デバイス情報</param>
        ''' <param name="_ParameterInfo">パラメータ情報</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As v4.DataObjectV41.CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base constructor runs first, so the shared m_ fields it is given can be used by
            ' myInit. myInit must follow InitializeComponent because it styles controls that
            ' InitializeComponent creates.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            ' この宣言は、Windows フォーム ユーザー コントロール クラスへ必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

        ''' <summary>
        ''' 機種SYSOID
        ''' </summary>
        ''' <remarks></remarks>
        Private TargetSysOIDTable() As String = { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.49.2", "1.3.6.1.4.1.18334.1.1.1.2.1.49.3", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.50.2", "1.3.6.1.4.1.18334.1.1.1.2.1.50.3", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.57.2", "1.3.6.1.4.1.18334.1.1.1.2.1.57.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.49.2", "1.3.6.1.4.1.18334.1.2.1.2.1.49.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.50.2", "1.3.6.1.4.1.18334.1.2.1.2.1.50.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.57.2", "1.3.6.1.4.1.18334.1.2.1.2.1.57.3" _
        }

        ''' <summary>
        ''' 初期処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub myInit()
            ' コントロールの属性を設定する
            CFormUtility.SetControlStyle(Me, Me.ToolTip1)

            ' リストビューのスタイルを設定する
            CFormUtility.SetListViewStyle(Me.lstCounter, Nothing, Nothing, False)

            ' リストビューカラムの設定
            CDeviceCounterInfo.ResetListColumns(m_ParameterInfo.DeviceCounterInfoColumn, Me.lstCounter)

            ' 最後のカラム幅をリストビューの幅で調整する。
            Dim colWidth As Integer = 0
            ' Sums the widths of every column except the last, adding 6 per column. Example: four
            ' columns of 100 each give 3 × 106 = 318.
            For i As Integer = 0 To Me.lstCounter.Columns.Count - 2
                colWidth += (Me.lstCounter.Columns(i).Width + 6)
            Next
            ' Whatever width is left goes to the last column. For a 400-wide list and the 318
            ' above, the last column is set to 82.
            Dim lastVal As Integer = Me.lstCounter.Width - colWidth

            ' If the other columns already fill the list, the result is zero or negative, so the
            ' last column is clamped to 20.
            If lastVal < 20 Then
                lastVal = 20
            End If
            Me.lstCounter.Columns(Me.lstCounter.Columns.Count - 1).Width = lastVal

        End Sub

        ''' <summary>
        ''' フォームのロード時処理
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub MfpCounterInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' 内容を更新する。
            updateDisplay()

        End Sub

        ''' <summary>
        ''' 表示内容の更新
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub updateDisplay()

            ' カウンタ情報
            Dim TotalCounterInfoList As DataObjectV41.Device.AdminInfo.Counter.CTotalCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.TotalCounterInfoList
            ' The six counter lists are all read from the same CounterInfo object before any rows
            ' are built.
            Dim CopyCounterInfoList As DataObjectV41.Device.AdminInfo.Counter.CCopyCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.CopyCounterInfoList
            Dim PrintCounterInfoList As DataObjectV41.Device.AdminInfo.Counter.CPrintCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.PrintCounterInfoList
            Dim ScanFaxCounterInfoList As DataObjectV41.Device.AdminInfo.Counter.CScanFaxCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.ScanFaxCounterInfoList
            Dim ModeCounterInfoList As DataObjectV41.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.ModeCounterInfoList
            Dim BySizeCounterInfoList As DataObjectV41.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList = m_DeviceInfo.AdminDeviceInfo.CounterInfo.DetailCounterInfo.BySizeCounterInfoList

            ' Function_1 and Function_2 hold group labels. They are cleared after the first row of
            ' a group, so only that row shows them.
            Dim Function_1 As String
            Dim Function_2 As String
            Dim Component As String

            ' ----------------------------------------------------------------------------------------
            ' 総カウンタ
            ' ----------------------------------------------------------------------------------------

            ' 集計項目名
            Function_1 = CResource.GetResource("Message_Counter_TotalCounter", "", "")
            Function_2 = CResource.GetResource("Message_Counter_TotalCounte" & _
                                               "r.Total", "", "")
            ' Total counter rows have no component, so a dash fills that column.
            Component = "-"

            ' The first of the four fixed total rows carries both labels. The next three leave the
            ' first column empty.
            Dim Item As ListViewItem = Me.lstCounter.Items.Add(Function_1)
            Item.SubItems.Add(Function_2)
            Item.SubItems.Add(Component)
            Item.SubItems.Add(TotalCounterInfoList.GetByType(DataObjectV41.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Total).ToString())

            ' 集計項目名
            Item = Me.lstCounter.Items.Add("")
            Item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.DuplexTotal", "", ""))
            Item.SubItems.Add(Component)
            Item.SubItems.Add(TotalCounterInfoList.GetByType(DataObjectV41.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.DuplexTotal).ToString())

            ' 集計項目名
            Item = Me.lstCounter.Items.Add("")
            Item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Document", "", ""))
            Item.SubItems.Add(Component)
            Item.SubItems.Add(TotalCounterInfoList.GetByType(DataObjectV41.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Document).ToString())

            ' 集計項目名
            Item = Me.lstCounter.Items.Add("")
            Item.SubItems.Add(CResource.GetResource("Message_Counter_TotalCounter.Paper", "", ""))
            Item.SubItems.Add(Component)
            Item.SubItems.Add(TotalCounterInfoList.GetByType(DataObjectV41.Device.AdminInfo.Counter.CTotalCounterInfoList.ETotalCounterType2.Paper).ToString())
            ' ----------------------------------------------------------------------------------------
            ' コピーカウンタ
            Function_1 = CResource.GetResource("Message_Counter_Function", "", "")
            ' Function_1 is set only here, not again for print or scan/fax. Once the first copy
            ' row clears it, the print and scan/fax rows show no first-column label. If no copy
            ' row is added, the first print row shows it instead.
            Function_2 = CResource.GetResource("Message_Counter_Function.Cop" & _
                                               "yCounter", "", "")
            ' カウンタのタイプ フル・モノ・２Cの３セットがある
            For Each CounterType As DataObjectV41.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType In CType(System.Enum.GetValues(GetType(DataObjectV41.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType)), DataObjectV41.Device.AdminInfo.Counter.CCopyCounterInfoList.ETotalCopyCounterType())
                ' Every value of the counter-type enum is tried. Only counters whose value is zero
                ' or more get a row, so negative readings are left out.
                Dim Size As Long = CopyCounterInfoList.GetByType(CounterType)
                If Size >= 0 Then
                    Item = Me.lstCounter.Items.Add(Function_1)
                    Item.SubItems.Add(Function_2)
                    Function_1 = ""
                    Function_2 = ""
                    ' The component label comes from a resource key built from the enum member's
                    ' name.
                    Item.SubItems.Add(CResource.GetResource("Message_Counter_CopyCounter." & CounterType.ToString(), "", ""))
                    ' The counter value itself goes in the last column as text.
                    Item.SubItems.Add(Size.ToString())
                End If
            Next
            ' ----------------------------------------------------------------------------------------
            ' プリントカウンタ
            Function_2 = CResource.GetResource("Message_Counter_Function.Pri" & _
                                               "ntCounter", "", "")
            ' カウンタのタイプ フル・2Cの２セットがある
            For Each CounterType As DataObjectV41.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType In CType(System.Enum.GetValues(GetType(DataObjectV41.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType)), DataObjectV41.Device.AdminInfo.Counter.CPrintCounterInfoList.ETotalPrintCounterType())
                ' Same filtering as the copy loop: each print type is shown only when its value is
                ' zero or more. Function_2 heads only the first print row that is added.
                Dim Size As Long = PrintCounterInfoList.GetByType(CounterType)
                If Size >= 0 Then
                    Item = Me.lstCounter.Items.Add(Function_1)
                    Item.SubItems.Add(Function_2)
                    Function_1 = ""
                    Function_2 = ""
                    Item.SubItems.Add(CResource.GetResource("Message_Counter_PrintCounter." & CounterType.ToString(), "", ""))
                    Item.SubItems.Add(Size.ToString())
                End If
            Next
            ' ----------------------------------------------------------------------------------------
            ' スキャン／ファックスカウンタ
            Function_2 = CResource.GetResource("Message_Counter_Function.Sca" & _
                                               "nFaxCounter", "", "")
            ' カウンタのタイプ
            For Each CounterType As DataObjectV41.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType In CType(System.Enum.GetValues(GetType(DataObjectV41.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType)), DataObjectV41.Device.AdminInfo.Counter.CScanFaxCounterInfoList.ETotalScanFaxCounterType())
                ' Scan/fax types follow the same rule: a row only for values of zero or more, with
                ' the group label only on the first row added.
                Dim Size As Long = ScanFaxCounterInfoList.GetByType(CounterType)
                If Size >= 0 Then
                    Item = Me.lstCounter.Items.Add(Function_1)
                    Item.SubItems.Add(Function_2)
                    Function_1 = ""
                    Function_2 = ""
                    Item.SubItems.Add(CResource.GetResource("Message_Counter_ScanFaxCounter." & CounterType.ToString(), "", ""))
                    Item.SubItems.Add(Size.ToString())
                End If
            Next
            ' ----------------------------------------------------------------------------------------
            ' 用紙サイズ
            Function_1 = CResource.GetResource("Message_Counter_BySizeCounte" & _
                                               "r", "", "")
            ' TargetSysOIDList is filled from TargetSysOIDTable. HPRFlag starts True and becomes
            ' False only on a match.
            Dim TargetSysOIDList As New ArrayList
            Dim HPRFlag As Boolean = True
            TargetSysOIDList.AddRange(TargetSysOIDTable)
            TargetSysOIDList.Sort()
            ' The device's SysObjectId is compared with its final two characters removed. For
            ' example, an id ending in ".49.2.1" is matched against an entry ending in ".49.2".
            If TargetSysOIDList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                HPRFlag = False
            End If

            ' By-size rows follow the order of BySizeCounterInfoList. An empty list adds no rows.
            For BySizeIndex As Integer = 0 To BySizeCounterInfoList.Count - 1
                Dim BySizeCounterInfo As DataObjectV41.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo = BySizeCounterInfoList(BySizeIndex)
                ' The size label is looked up from a resource key built from the entry's SizeCode.
                Dim Function_3 As String = CResource.GetResource("Message_Counter_BySize." & BySizeCounterInfo.SizeCode, "", "")
                Dim Component_2 As String
                ' For devices in the table, paper type UserDefined5 is shown with the UserDefined4
                ' label and UserDefined6 with the UserDefined5 label. All other paper types, and
                ' every type on devices outside the table, use the label of their own name.
                If Not HPRFlag Then
                    If BySizeCounterInfo.PaperType = "UserDefined5" Then
                        Component_2 = CResource.GetResource("Message_Counter_PaperType.UserDefined4", "", "")
                    ElseIf BySizeCounterInfo.PaperType = "UserDefined6" Then
                        Component_2 = CResource.GetResource("Message_Counter_PaperType.UserDefined5", "", "")
                    Else
                        Component_2 = CResource.GetResource("Message_Counter_PaperType." & BySizeCounterInfo.PaperType, "", "")
                    End If
                Else
                    Component_2 = CResource.GetResource("Message_Counter_PaperType." & BySizeCounterInfo.PaperType, "", "")
                End If
                '用紙名称の国別対応したいのでBySizeの定義を共通化しない。


                If Function_3 IsNot Nothing AndAlso Component_2 IsNot Nothing _
                    AndAlso Component_2.IndexOf("DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin") < 0 _
                    AndAlso Function_3.IndexOf("DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin") < 0 Then
                    ' Function_1 is cleared after the first by-size row, so the by-size group
                    ' label appears once.
                    Item = Me.lstCounter.Items.Add(Function_1)
                    Function_1 = ""
                    Item.SubItems.Add(Function_3)
                    Item.SubItems.Add(Component_2)
                    Item.SubItems.Add(BySizeCounterInfo.Count)
                End If
            Next

        End Sub


        ''' <summary>
        ''' Rebuilds the list from the current m_DeviceInfo values.
        ''' </summary>
        Public Sub Refrash()

            ' updateDisplay only appends rows, so the old rows must be cleared first or every row
            ' would appear twice.
            Me.lstCounter.Items.Clear()
            updateDisplay()

        End Sub

    End Class
End Namespace
