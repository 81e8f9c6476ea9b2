' Supplies the five-column layout for the box list view and rebuilds a ListView's columns from
' such a collection. The SUBITEM constants give each column's index in the order the columns are
' added, so the constants and the Add calls must be changed together.
#Region "インポートステートメント"

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define

#End Region

#Region "Boxの設定クラス"

Namespace Utility
Public Class CBox

#Region "変数定義"

    'リスト列挙型定数
    Public Const SUBITEM_BOX_ID As Integer = 0
    ''' <summary>
    ''' Indexes run 0 to 4 in the same order CreateListColumns adds them.
    ''' </summary>
    Public Const SUBITEM_BOX_NAME As Integer = 1
    Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 2
    Public Const SUBITEM_OWNER As Integer = 3
    Public Const SUBITEM_TRACK_ID As Integer = 4

#End Region

#Region "ボックスの設定"

    ''' <summary>
    ''' ボックスリスト一覧のカラムコレクションを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_BOX_ID, CResource.GetResource("ListColumn_BoxID"), 60, HorizontalAlignment.Center, True))
            ' The name column uses -2, the ListView value for sizing to the header text, while the
            ' other columns have fixed pixel widths.
            .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_BOX_NAME, CResource.GetResource("ListColumn_BoxName"), -2, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_BOX_ATTRIBUTE, CResource.GetResource("ListColumn_BoxAttribute"), 80, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_OWNER, CResource.GetResource("ListColumn_BoxOwner"), 80, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_TRACK_ID, CResource.GetResource("ListColumn_TrackNo"), 80, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection

    End Function

    ''' <summary>
    ''' ボックスリスト一覧のカラムを再設定する
    ''' </summary>
    ''' <param name="objListColumnCollection"></param>
    ''' <param name="lstView"></param>
    ''' <remarks></remarks>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

        Dim objListColumn As MainControl.CListView.CListColumn

        With lstView
            ' Clear also drops every item, so the list rows must be refilled after the columns are
            ' rebuilt.
            .Clear()
            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

#End Region


End Class
End Namespace

#End Region
