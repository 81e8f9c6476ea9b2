' Keeps a checked list box of permission items whose three-state values are stored by item key, so
' a caller can load the items and read each one back by the same key. The caller first calls
' BeginUpdate to empty the list and both tables, then SetData once per item in display order, then
' EndUpdate. EndUpdate attaches the ItemCheck handler that records user changes. GetData reads the
' stored state rather than the list box.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlCheckList

#Region "Private Memberr"

    ''' <summary>
    ''' myItemIndex maps a list position to its item key, and myItemState maps an item key to its
    ''' CheckState.
    ''' </summary>
    Private myItemIndex As Hashtable = New Hashtable
    Private myItemState As Hashtable = New Hashtable

#End Region

#Region "Public Const"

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
    Public Const ITEM_ScanAddressManualInput As String = "ListColumn_ScanAddressManualInput"
    Public Const ITEM_MobilePrint As String = "ListColumn_MobilePrint"
    Public Const ITEM_EnableWebBrowser As String = "ListColumn_EnableWebBrowser"
    Public Const ITEM_EnableAuthDevice As String = "ListColumn_EnableAuthDevice"
    Public Const ITEM_EnableUsbRead As String = "ListColumn_EnableUSBtoBox"
    Public Const ITEM_EnableFileUpload As String = "ListColumn_EnableFileUpload"
    Public Const ITEM_EnableFileDownload As String = "ListColumn_EnableFileDownload"

#End Region

#Region "Public Method"

    Public Sub BeginUpdate()

        With clbList
            .BeginUpdate()
            .Items.Clear()
            .EndUpdate()
        End With

        myItemIndex.Clear()
        myItemState.Clear()

    End Sub

    Public Sub EndUpdate()

        ' Each call adds another subscription, so calling EndUpdate twice runs the handler twice
        ' per check.
        AddHandler clbList.ItemCheck, AddressOf clbList_ItemCheck

    End Sub

    Public Sub SetData(ByVal strItem As String, ByVal blnEnable As Boolean, ByVal objCheckBox As CCheckBox)

        ' The position is the current item count, so after BeginUpdate the first item gets 0 and
        ' the second 1, matching its row in clbList. A repeated key makes Hashtable.Add throw.
        Dim index As Integer = Me.myItemState.Count

        myItemIndex.Add(index, strItem)

        ' An indeterminate state is kept as it is. Otherwise blnEnable decides, so a Checked box
        ' with blnEnable False is stored as Unchecked.
        Select Case objCheckBox.CheckState
            Case CheckState.Indeterminate
                myItemState.Add(strItem, objCheckBox.CheckState)
            Case Else
                If blnEnable = True Then
                    myItemState.Add(strItem, CheckState.Checked)
                Else
                    myItemState.Add(strItem, CheckState.Unchecked)
                End If
        End Select

        '項目を追加する
        clbList.Items.Add(Library.CResource.GetResource(strItem, "", ""), CType(CInt(myItemState.Item(strItem)), CheckState))

    End Sub

    Public Sub GetData(ByVal strItem As String, _
                       ByRef blnEnable As Boolean, _
                       ByRef objCheckBox As CCheckBox)

        ' A key never passed to SetData yields Nothing, which CInt turns into 0, giving Unchecked
        ' and blnEnable False.
        objCheckBox.CheckState = CType(CInt(myItemState.Item(strItem)), CheckState)

        Select Case objCheckBox.CheckState
            Case CheckState.Checked
                blnEnable = True
            Case CheckState.Indeterminate
                blnEnable = False
            Case CheckState.Unchecked
                blnEnable = False
        End Select

    End Sub

#End Region

#Region "Event Handler"

    Private Sub clbList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        With clbList
            ' The row's key is found from SelectedIndex, and e.NewValue is stored before the list
            ' box applies the new check value.
            Me.myItemState.Item(CStr(myItemIndex.Item(.SelectedIndex))) = e.NewValue
        End With

    End Sub

#End Region

End Class
End Namespace
