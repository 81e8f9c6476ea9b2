' Provides a two-column step/status layout for a list view, plus a helper that clears a ListView
' and rebuilds its columns from that layout in collection order.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace Utility
Public Class CFingerVein

    ''' <summary>
    ''' Sub-item indexes for a row's step and status, matching columns 0 and 1 from
    ''' CreateListColumns.
    ''' </summary>
    Public Const SUBITEM_LOAD_STEP As Integer = 0
    Public Const SUBITEM_LOAD_STATUS As Integer = 1

#Region "初期化"
    Public Shared Function CreateListColumns() As CListColumnCollection
        Dim objColumns As New CListColumnCollection
        With objColumns
            .Add(New CListColumn(0, _
                CResource.GetResource("ListColumn_Step"), _
                100, _
                HorizontalAlignment.Left, _
                True))
            .Add(New CListColumn(1, _
                CResource.GetResource("ListColumn_Status"), _
                100, _
                HorizontalAlignment.Left, _
                True))
        End With
        Return objColumns
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' Clear also drops every row, so items must be re-added after the columns are rebuilt.
            .Clear()
            For Each objColumn As CListColumn In objListColumnCollection
                objColumn.AddColumn(.Columns)
            Next
        End With
    End Sub


#End Region

End Class
End Namespace
