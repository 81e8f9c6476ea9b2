' The plug-ins compiling 173's user or track editor without a check list of their own compile this file too, with their constant defined.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#End If

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlCheckList

    '***************************************************************************
    '*   Public Constant
    '***************************************************************************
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

    '***************************************************************************
    '*   Member Variable
    '***************************************************************************
    Dim myItemIndex As New Hashtable
    ''' <summary>
    ''' myItemIndex maps list position (0, 1, 2, …) to an item key, and myItemState maps that key to
    ''' its current CheckState. BeginUpdate empties both, and SetData fills them in display order.
    ''' </summary>
    Dim myItemState As New Hashtable


    '***************************************************************************
    '*   Private Procedure
    '***************************************************************************
    Private Sub clbList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' Stores the CheckState the item will have after the click, under the key mapped from the
        ' list's selected index, so that GetData later returns the edited state.
        With Me.clbList
            myItemState(CStr(myItemIndex(.SelectedIndex))) = e.NewValue
        End With
    End Sub

    '***************************************************************************
    '*   Public Procedure
    '***************************************************************************
    Public Sub BeginUpdate()
        ' The handler is detached while the list is cleared and refilled, so that adding items
        ' with initial states records nothing. The expected order is BeginUpdate, then SetData for
        ' each item, then EndUpdate.
        RemoveHandler Me.clbList.ItemCheck, AddressOf clbList_ItemCheck
        myItemIndex.Clear()
        myItemState.Clear()
        With Me.clbList
            .BeginUpdate()
            .Items.Clear()
            .EndUpdate()
        End With
    End Sub

    Public Sub EndUpdate()
        AddHandler Me.clbList.ItemCheck, AddressOf clbList_ItemCheck
    End Sub

    Public Sub SetData(ByVal strItem As String, ByVal blnEnable As Boolean, ByVal objCheckBox As CCheckBox)
        ' The new item's position is the count of items already stored. For example, the third
        ' SetData call after BeginUpdate gets index 2.
        Dim iIndex As Integer = myItemState.Count

        ' Each strItem may be added only once between BeginUpdate calls, because Hashtable.Add
        ' throws on a duplicate key.
        myItemIndex.Add(iIndex, strItem)
        ' An indeterminate input state is kept as is. Otherwise blnEnable alone decides: True
        ' gives Checked and False gives Unchecked, whatever the CCheckBox held.
        Select Case objCheckBox.CheckState
            Case CheckState.Indeterminate
                myItemState.Add(strItem, objCheckBox.CheckState)
            Case Else
                If blnEnable Then
                    myItemState.Add(strItem, CheckState.Checked)
                Else
                    myItemState.Add(strItem, CheckState.Unchecked)

                End If
        End Select
        ' The visible text is looked up from the resources with the item key, and the item starts
        ' in the state just stored.
        Me.clbList.Items.Add(CResource.GetResource(strItem, "", ""), CType(myItemState(strItem), CheckState))
    End Sub

    Public Sub GetData(ByVal strItem As String, ByRef blnEnable As Boolean, ByRef objCheckBox As CCheckBox)
        ' For a key never added, the Hashtable returns Nothing, which converts to CheckState 0,
        ' that is Unchecked.
        objCheckBox.CheckState = CType(myItemState(strItem), CheckState)
        Select Case objCheckBox.CheckState
            Case CheckState.Checked
                blnEnable = True
            Case CheckState.Indeterminate
                ' Assigning Nothing to a Boolean yields False, so indeterminate items report False
                ' here. The tri-state survives only in objCheckBox.CheckState.
                blnEnable = Nothing
            Case CheckState.Unchecked
                blnEnable = False
        End Select
    End Sub
End Class
End Namespace
