' Written for the build: the auth-server page's list of permitted functions, in the form
' its page calls (no part holds this control under this name; 171's, 174's and 176's take a check box
' and raise no event). Each item is a resource key shown checked or not; DataChanged is raised when
' the user changes an item.
Namespace GUI.Setting.Authentication.UserControl
    Public Class UCtlCheckList
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged As EventHandler

        Private WithEvents clbList As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
        Private myItems As New List(Of String)
        Private myUpdating As Boolean

        Public Sub New()
            Me.Controls.Add(clbList)
        End Sub

        ' Clears the list; the items are set by SetData until EndUpdate.
        Public Sub BeginUpdate()
            myUpdating = True
            clbList.BeginUpdate()
            clbList.Items.Clear()
            myItems.Clear()
        End Sub

        Public Sub EndUpdate()
            clbList.EndUpdate()
            myUpdating = False
        End Sub

        Public Sub SetData(ByVal strItem As String, ByVal blnEnable As Boolean)
            myItems.Add(strItem)
            clbList.Items.Add(Library.CResource.GetResource(strItem, "", ""), blnEnable)
        End Sub

        Public Sub GetData(ByVal strItem As String, ByRef blnEnable As Boolean)
            Dim intIndex As Integer = myItems.IndexOf(strItem)
            If intIndex >= 0 Then blnEnable = clbList.GetItemChecked(intIndex)
        End Sub

        ' The user editor's permitted functions (173's, in the form of 174's check list): an item several
        ' users differ in (its edit state Indeterminate) shows grey, and stays each user's own while it is.
        Public Const ITEM_ColorPrint As String = "ListColumn_ColorEnabled"
        Public Const ITEM_BwPrint As String = "ListColumn_BwEnabled"
        Public Const ITEM_Copy As String = "ListColumn_CopyEnabled"
        Public Const ITEM_Scan As String = "ListColumn_ScanEnabled"
        Public Const ITEM_FaxSend As String = "ListColumn_FaxEnabled"
        Public Const ITEM_Box As String = "ListColumn_BoxEnabled"
        Public Const ITEM_Print As String = "ListColumn_PrintEnabled"
        ' The track editor's (173's) colour send.
        Public Const ITEM_ColorSend As String = "ListColumn_ColorSendEnabled"

        Public Sub SetData(ByVal strItem As String, ByVal blnEnable As Boolean, ByVal objCheckBox As Parameter.CCheckBox)
            SetData(strItem, blnEnable)
            If objCheckBox.CheckState = CheckState.Indeterminate Then clbList.SetItemCheckState(myItems.Count - 1, CheckState.Indeterminate)
        End Sub

        Public Sub GetData(ByVal strItem As String, ByRef blnEnable As Boolean, ByRef objCheckBox As Parameter.CCheckBox)
            objCheckBox.CheckState = clbList.GetItemCheckState(myItems.IndexOf(strItem))
            blnEnable = objCheckBox.CheckState = CheckState.Checked
        End Sub

        ' ItemCheck comes before the list takes the new state: the event is raised once it has.
        Private Sub clbList_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles clbList.ItemCheck
            If Not myUpdating Then Me.BeginInvoke(New Action(Sub() RaiseEvent DataChanged(Me, EventArgs.Empty)))
        End Sub
    End Class
End Namespace
