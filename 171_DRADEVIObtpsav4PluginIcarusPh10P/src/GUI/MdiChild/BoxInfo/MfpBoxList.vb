' An MDI child view that lists a device's user boxes in a sortable list view. Construction styles
' the form, builds the columns from the parameter info's box column definitions and fills a table
' of sort modes. Both the Load handler and Refrash rebuild the rows through DispListView. Each
' row's text is a status message chosen from the box's edit flag, and each visible column after
' the first gets a subitem from GetItemData, keyed by that column's item number. Once the rows are
' filled, DoSort sorts them with a comparer built from the sort mode table.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility

Namespace GUI.MdiChild.BoxInfo
Public Class MfpBoxList
    Inherits AbstractMfpView

#Region " Contracteur "

    ''' <summary>
    ''' Contracteur
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_DeviceInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' InitializeComponent has to run first, because myInit styles lstBox and ToolTip1, which
        ' are controls created by the designer code.
        myInit()
    End Sub

#End Region

#Region " Variables Privées "

    ''' <summary>
    ''' Mode de tri des colonnes
    ''' </summary>
    ''' <remarks></remarks>
    Private myColumnModes As CListViewComparer.EComparerMode()

    ''' <summary>
    ''' Texte de séparation de ressources
    ''' </summary>
    ''' <remarks></remarks>
    Private mySpltUnit As String

#End Region

#Region " Méthodes Privées "

    ''' <summary>
    ''' Initialise la classe
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' Mise en forme du form
        CFormUtility.SetControlStyle(Me, ToolTip1)

        ' Mise en forme de la listview
        InitListView()

        ' Initialise le texte de séparation des ressources
        mySpltUnit = Space(1) & "/" & Space(1)

    End Sub

    ''' <summary>
    ''' Initialise la listview
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        CFormUtility.SetListViewStyle(Me.lstBox, Nothing, Nothing, True)
        ' DispListView reads the same BoxListColumn list when it adds subitems, so changing the
        ' column list here affects both the headers and the row contents.
        CBox.ResetListColumns(m_ParameterInfo.BoxListColumn, Me.lstBox)

        ' ReDim with an upper bound of 5 gives six entries, indices 0 to 5, one mode per column
        ' index. Only index 1 is compared as an integer, and the rest are compared as strings.
        ReDim myColumnModes(5)
        myColumnModes(0) = CListViewComparer.EComparerMode.[String]
        myColumnModes(1) = CListViewComparer.EComparerMode.[Integer]
        myColumnModes(2) = CListViewComparer.EComparerMode.[String]
        myColumnModes(3) = CListViewComparer.EComparerMode.[String]
        myColumnModes(4) = CListViewComparer.EComparerMode.[String]
        myColumnModes(5) = CListViewComparer.EComparerMode.[String]

    End Sub

    ''' <summary>
    ''' Get the user box item count
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UserBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Count
    End Function

    ''' <summary>
    ''' Get the bulletin boardbox item count
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BulletinBoardBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Count
    End Function

    ''' <summary>
    ''' Get the relay boxbox item count
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RelayBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Count
    End Function

    Private Function UserBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList(intIndex)
    End Function

    Private Function BulletinBoardBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList(intIndex)
    End Function

    Private Function RelayBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList(intIndex)
    End Function

#End Region

#Region " Méthodes Publiques "

    ''' <summary>
    ''' Affiche les listes
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' Curseur SabliEr
        Me.Cursor = Cursors.WaitCursor

        ' Indexeurs d'éléments de listes
        Dim i As Integer, j As Integer
        ' Elément de liste
        Dim objListItem As ListViewItem

        With Me.lstBox

            ' BeginUpdate suspends repainting while the list is rebuilt. The matching EndUpdate
            ' below must run, or the control stays frozen.
            .BeginUpdate()
            .Items.Clear()
            ' The sorter is cleared so that items are added in list order with no comparisons.
            ' DoSort then applies a fresh sorter once, after all rows exist.
            .ListViewItemSorter = Nothing

            If 0 < UserBoxCount() Then
                For i = 0 To UserBoxCount() - 1
                    ' Item number 0 matches no case in GetItemData, so the item starts with an
                    ' empty string. Its text is replaced just below by the status message.
                    objListItem = .Items.Add(GetItemData(UserBoxObject(i), 0))
                    If UserBoxObject(i).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        objListItem.Text = m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Deleted)
                    ElseIf UserBoxObject(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                        objListItem.Text = m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Registered)
                    Else
                        ' Any edit flag other than Deleted or Registered falls through to the
                        ' Appended status message.
                        objListItem.Text = m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Appended)
                    End If

                    With objListItem
                        ' The loop starts at 1 because column 0 holds the status text. A hidden
                        ' column adds no subitem, so later data shifts left. For example, with
                        ' column 2 hidden, column 3's value becomes the second subitem.
                        For j = 1 To m_ParameterInfo.BoxListColumn.Count - 1
                            If m_ParameterInfo.BoxListColumn(j).ColumnVisible Then
                                .SubItems.Add(GetItemData(UserBoxObject(i), m_ParameterInfo.BoxListColumn(j).ItemNo))
                            End If
                        Next j
                        ' The Tag keeps the row's index into UserBoxList, so the box can still be
                        ' found after sorting reorders the rows.
                        .Tag = i
                    End With

                Next i
            End If
            .EndUpdate()

            ' Classe par index
            DoSort()

        End With

        ' Curseur normal
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Get the list item dataobject by the index no
    ''' </summary>
    ''' <param name="objBoxInfo"></param>
    ''' <param name="intItemNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objBoxInfo As CBoxInfo, ByVal intItemNo As Integer) As String

        With objBoxInfo
            ' An item number outside 1 to 6 matches no case and falls through to the empty string
            ' returned at the end.
            Select Case intItemNo
                Case 1 ' [BoxID]
                    Return .BoxID

                Case 2 ' [BoxName]
                    Return .ComInf.BoxName

                Case 3 ' [Type]
                    Return m_ParameterInfo.GetBoxAttribute(.ComInf.BoxAttribute.Attribute)

                Case 4 ' [Owner]
                    ' Group boxes show " - " as owner. Other boxes show the creator's user name,
                    ' or " - " when that name is empty.
                    If IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) Then
                        Return " - "
                    Else
                        If .CreateInf.UserName = "" Then
                            Return " - "
                        Else
                            Return .CreateInf.UserName
                        End If
                    End If

                Case 5 ' [Track ID]
                    ' A track ID is shown only for group boxes, which is the opposite of the owner
                    ' column, so exactly one of the two columns holds a real value.
                    If IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) Then
                        Return .TrackID
                    Else
                        Return " - "
                    End If

                Case 6 ' [Auto Conversion]
                    If .IsGenFormatAutoCnv Then
                        Return m_ParameterInfo.OnMessage
                    Else
                        Return m_ParameterInfo.OffMessage
                    End If

            End Select
        End With

        Return ""

    End Function

    Private Function IsBoxAttributeGroup(ByVal strAttribute As String) As Boolean

        ' Only the exact attribute string "Group" counts as a group box. Every other value,
        ' including an empty string, returns False.
        Select Case strAttribute
            Case "Group"
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' The list is first filled when the form loads, so the box data must already be present on the
    ''' device by then.
    ''' </summary>
    Private Sub MfpBoxInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispListView()
    End Sub

    ''' <summary>
    ''' Triée par index
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoSort()
        With Me.lstBox
            ' A new comparer is built from myColumnModes on each sort. Setting it as the sorter
            ' and then calling Sort orders the rows that have just been rebuilt.
            .ListViewItemSorter = New CListViewComparer(myColumnModes)
            .Sort()

        End With
    End Sub

    ''' <summary>
    ''' Rafraichissement du contexte actif
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        ' A refresh clears and rebuilds every row from the current device data, so the rows and
        ' their order come back as after the first load.
        DispListView()
    End Sub

#End Region

End Class
End Namespace
