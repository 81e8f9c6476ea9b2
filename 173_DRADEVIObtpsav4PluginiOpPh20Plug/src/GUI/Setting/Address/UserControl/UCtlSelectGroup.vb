' A user control for picking one group abbreviation entry and showing its display number and name
' in two labels. ObjectToGUI must run first: it stores the address's current display number, the
' parameter and device info, and a copy of the device's group collection. It then fills a list of
' registered entries and shows the matching labels. The browse button passes that list and the
' current number to an FSelectList dialog, and an OK result replaces the stored number and
' refreshes the labels. GUIToObject hands the stored display number back to the caller.
#If AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Common
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectGroup

#Region "Declare"

    ''' <summary>
    ''' Display number (DispGroupAbbrNo), not the internal GroupAbbrNo; it is what DispData matches
    ''' on and what GUIToObject returns, and it stays empty until ObjectToGUI sets it.
    ''' </summary>
    Private mySelectGroupNo As String
    Private myDeviceInfo As MfpData.CDevice
    Private myParameterInfo As CParameterInfo

    ''' <summary>
    ''' Filled only by ObjectToGUI; CreateListView and DispData both iterate it, so calling either
    ''' earlier would hit Nothing.
    ''' </summary>
    Private myGroupAbbrCollection As MfpData.Device.Address.CGroupAbbrCollection

    ''' <summary>
    ''' Built in code rather than on the designer surface; its only use here is as the item source
    ''' handed to the selection dialog.
    ''' </summary>
    Private myGroupAbbrList As ListView

#End Region

#Region "New"

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

#End Region

#Region "初期表示"

    Private Sub myInit()

        mySelectGroupNo = ""

        myGroupAbbrList = New ListView

        ' Columns are added once here; CreateListView clears only the items, so repeated
        ' ObjectToGUI calls do not stack duplicate columns.
        Call InitListView()

    End Sub

    Public Sub InitControl()

        ' Appends rather than sets, so each further call adds another asterisk to the title.
        lblTitleGroupNo.Text &= "*"

    End Sub

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' Yields an empty string if ObjectToGUI never ran and nothing was picked.
    ''' </summary>
    Public Sub GUIToObject(ByRef strGroupAbbr As String)
        strGroupAbbr = mySelectGroupNo
    End Sub

    Public Sub ObjectToGUI(ByVal objAddressInfo As CAddressInfo, _
                           ByVal objParameterInfo As CParameterInfo, _
                           ByVal objDeviceInfo As MfpData.CDevice, _
                           ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                           ByVal enmTargetModelType As CEnumDefine.TargetModelType)
        mySelectGroupNo = objAddressInfo.DispGroupAbbrNo
        myParameterInfo = objParameterInfo
        myDeviceInfo = objDeviceInfo
        ' Read through the device's DeviceData.Address chain, so that chain must be populated
        ' before this call.
        myGroupAbbrCollection = myDeviceInfo.DeviceData.Address.GroupAbbrCollection.Copy

        Call CreateListView(enmSendGroupType, enmTargetModelType)
        Call DispData()
    End Sub

#End Region

#Region "ListView関連"
    Private Sub InitListView()
        With myGroupAbbrList
            .Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_GroupNo", "", ""), 120, HorizontalAlignment.Left)
            ' Width -2 is the WinForms value that sizes a column to its header, which for the last
            ' column stretches it over the remaining width.
            .Columns.Add(CResource.GetResource("ListColumn_GroupName", "", ""), -2, HorizontalAlignment.Left)
        End With
    End Sub

    Private Sub CreateListView(ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                               ByVal enmTargetModelType As CEnumDefine.TargetModelType)
        Dim listTemp As ListViewItem
        Dim prevGroupNo As Integer = -1
        Dim listNum As Integer = 0

        With myGroupAbbrList
            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps the rows in the collection's own order.
            .ListViewItemSorter = Nothing

            Dim objGroupAbbr As CGroupAbbr
            For Each objGroupAbbr In myGroupAbbrCollection
                If IsView(objGroupAbbr, enmSendGroupType, enmTargetModelType) Then
                    ' The first cell, under the select column, is left blank; the number and name
                    ' follow as subitems.
                    listTemp = .Items.Add("")
                    With listTemp
                        .SubItems.Add(objGroupAbbr.DispGroupAbbrNo)
                        .SubItems.Add(objGroupAbbr.Name)
                        .SubItems.Add(myParameterInfo.GetSendGroupName(objGroupAbbr.SendGroup))
                        ' The internal number rides in Tag while the row shows the display number,
                        ' so a row can be mapped back to its entry.
                        .Tag = objGroupAbbr.GroupAbbrNo
                    End With
                    listNum += 1
                End If
            Next

            .EndUpdate()
        End With
    End Sub

    Private Function IsView(ByVal objGroupAbbr As CGroupAbbr, _
                            ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                            ByVal enmTargetModelType As CEnumDefine.TargetModelType) As Boolean

        ' Only entries with IsEntry set are listed; the type arguments do not change the result.
        If objGroupAbbr.IsEntry Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub DispData()
        ' Cleared first so that when no entry matches, for example an empty selection, both labels
        ' stay blank; the first match found wins.
        lblGroupNo.Text = ""
        lblGroupName.Text = ""

        Dim objGroupAbbr As CGroupAbbr
        For Each objGroupAbbr In myGroupAbbrCollection
            If objGroupAbbr.DispGroupAbbrNo = mySelectGroupNo Then
                lblGroupNo.Text = objGroupAbbr.DispGroupAbbrNo
                lblGroupName.Text = objGroupAbbr.Name
                Exit For
            End If
        Next
        btnBrowse_AcsD.Focus()
    End Sub
#End Region

#Region "イベント"

    Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
        Dim frmSelectList As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, myGroupAbbrList, "TreeItem_GroupSetting", FSelectList.DataType.SelectGroup)
        With frmSelectList
            .SelectedID = mySelectGroupNo

            ' Any other result leaves the previous selection and labels as they were.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                mySelectGroupNo = .SelectedID
                Call DispData()
            End If
        End With
    End Sub

#End Region

End Class
End Namespace
