' Defines a two-column name/value layout for a system-information list view and applies it.
' CreateListColumns builds the column definitions, and ResetListColumns clears a ListView and
' re-adds those columns in collection order.
Option Strict On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.SystemInfo
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace Utility
    Public Class CDeviceSystemInfo

        ''' <summary>
        ''' Pixel width of the item-name column. The value column passes -2 instead, which a
        ''' WinForms column header treats as sizing to its header text if CListColumn hands the
        ''' value on unchanged.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 180

        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objColumns As New CListColumnCollection
            With objColumns
                .Add(New CListColumn(0, _
                    CResource.GetResource("ListColumn_CommonItemName"), _
                    TITLE_WIDTH, _
                    HorizontalAlignment.Left, _
                    True))
                .Add(New CListColumn(1, _
                    CResource.GetResource("ListColumn_CommonItemValue"), _
                    -2, _
                    HorizontalAlignment.Left, _
                    True))
            End With
            Return objColumns
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' ListView.Clear drops the items as well as the columns, so any rows must be added
                ' again after this call.
                .Clear()
                For Each objColumn As CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub


    End Class
End Namespace
