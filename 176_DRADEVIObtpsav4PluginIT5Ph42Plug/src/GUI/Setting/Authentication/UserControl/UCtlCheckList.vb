' Wraps a checked list box that shows permission items named by resource key and keeps each item's
' CheckState in two Hashtables. Callers clear it with BeginUpdate, add rows with SetData, call
' EndUpdate to start tracking user checks, and later read each item with GetData. myItemIndex maps
' a row position to its key and myItemstate maps the key to its state, so user edits and GetData
' share one table.
Option Strict Off
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.Setting.Authentication.UserControl
    Public Class UCtlCheckList

        Public Sub New()
            MyBase.New()

            'この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() の呼び出しの後で初期化を追加します。

        End Sub

#Region " 定数定義 "
        ''' <summary>
        ''' Each constant is a resource key, used as the item's table key and to look up its display
        ''' text.
        ''' </summary>
        Public Const ITEM_ColorPrint As String = "ListColumn_ColorEnabled"
        Public Const ITEM_BwPrint As String = "ListColumn_BwEnabled"

        Public Const ITEM_Copy As String = "ListColumn_CopyEnabled"
        Public Const ITEM_Scan As String = "ListColumn_ScanEnabled"
        Public Const ITEM_FaxSend As String = "ListColumn_FaxEnabled"
        Public Const ITEM_Box As String = "ListColumn_BoxEnabled"
        Public Const ITEM_Print As String = "ListColumn_PrintEnabled"
        Public Const ITEM_PrintSend As String = "ListColumn_PrinterSendEnabled"
        Public Const ITEM_ColorSend As String = "ListColumn_ColorSendEnabled"
        Public Const ITEM_ScanToUSBSend As String = "ListColumn_ScanToUSBSendEnabled"

        ' モバイル
        Public Const ITEM_ScanAddressManualInput As String = "ListColumn_ScanAddressManualInput"
        Public Const ITEM_MobilePrint As String = "ListColumn_MobilePrint"

        Public Const ITEM_EnableWebBrowser As String = "ListColumn_EnableWebBrowser"

        Public Const ITEM_EnableAuthDevice As String = "ListColumn_EnableAuthDevice"
        Public Const ITEM_EnableUsbRead As String = "ListColumn_EnableUSBtoBox"

        ' upload/dowload
        Public Const ITEM_EnableFileUpload As String = "ListColumn_EnableFileUpload"
        Public Const ITEM_EnableFileDownload As String = "ListColumn_EnableFileDownload"

#End Region

#Region " メンバー変数定義 "
        ''' <summary>
        ''' Keys are row positions 0, 1, 2 and so on, valid because SetData adds rows and entries in
        ''' the same order.
        ''' </summary>
        Private myItemIndex As New Hashtable
        ''' <summary>
        ''' Holds each item's CheckState by key; ItemCheck updates it and GetData reads it.
        ''' </summary>
        Private myItemstate As New Hashtable
#End Region

#Region " パブリック・メソッド "
        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks>null</remarks>
        Public Sub BeginUpdate()
            ' Only the visible rows are cleared; the two tables keep their entries.
            With clbList
                '変更通知停止
                .BeginUpdate()
                '情報クリア
                .Items.Clear()
                '変更通知再開
                .EndUpdate()
            End With
        End Sub
        ''' <summary>
        ''' チェックリスト選択イベント初期化
        ''' </summary>
        ''' <remarks>null</remarks>
        Public Sub EndUpdate()
            '情報設定後、イベントを初期化
            AddHandler clbList.ItemCheck, AddressOf clbList_ItemCheck
        End Sub
        ''' <summary>
        ''' データ設定
        ''' </summary>
        ''' <param name="strItem">項目データ</param>
        ''' <param name="blnEnable">項目の有効/無効フラグ</param>
        ''' <remarks>チェックリストに項目登録</remarks>
        Public Sub SetData(ByVal strItem As String, _
                           ByVal blnEnable As Boolean, _
                           ByVal objCheckBox As CCheckBox)
            'リスト設定
            Dim intCount As Integer
            ' The number of states before the add is the new row's position, so the third item
            ' gets 2; a key that is already present makes Hashtable.Add throw.
            intCount = myItemstate.Count
            myItemIndex.Add(intCount, strItem)
            ' An Indeterminate checkbox keeps that state whatever blnEnable is; otherwise
            ' blnEnable alone picks Checked or Unchecked.
            Select Case objCheckBox.CheckState
                Case CheckState.Indeterminate
                    myItemstate.Add(strItem, objCheckBox.CheckState)
                Case Else
                    If blnEnable = True Then
                        myItemstate.Add(strItem, CheckState.Checked)
                    Else
                        myItemstate.Add(strItem, CheckState.Unchecked)
                    End If
            End Select

            ' アイテム追加
            clbList.Items.Add(Library.CResource.GetResource(strItem, "", ""), CType(myItemstate(strItem), CheckState))

        End Sub

        ''' <summary>
        ''' データ取得
        ''' </summary>
        ''' <param name="strItem">項目データ</param>
        ''' <param name="blnEnable">項目の有効/無効フラグ</param>
        ''' <remarks>null</remarks>
        Public Sub GetData(ByVal strItem As String, _
                           ByRef blnEnable As Boolean, _
                           ByRef objCheckBox As CCheckBox)
            ' A key that was never added reads as Nothing, which CInt turns into 0, the value of
            ' CheckState.Unchecked.
            objCheckBox.CheckState = CInt(myItemstate(strItem))
            Select Case objCheckBox.CheckState
                Case CheckState.Checked
                    blnEnable = True
                Case CheckState.Unchecked
                    blnEnable = False
                ' Indeterminate is reported as not enabled, while objCheckBox keeps Indeterminate
                ' so the caller can tell it apart from Unchecked.
                Case CheckState.Indeterminate
                    '無効状態
                    blnEnable = False
            End Select
        End Sub
#End Region

#Region " プライベート・メソッド "
        ''' <summary>
        ''' チェックリスト情報変更
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>表示情報が変更された場合、変更</remarks>
        Private Sub clbList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
            With clbList
                ' The row is found by mapping SelectedIndex through myItemIndex, and e.NewValue is
                ' stored because the list's own state has not changed yet while ItemCheck runs.
                myItemstate(CStr(myItemIndex(.SelectedIndex))) = e.NewValue
            End With
        End Sub
#End Region

    End Class
End Namespace
