' Builds the four-column layout for the counter list (type, colour group, colour type and count)
' and applies it to a ListView by clearing the view and re-adding the columns in collection order.
#Region " Option・Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
 
#End Region

Namespace Utility
    Public Class CDeviceCounterInfo

#Region " Method "

        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection

                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_CounterType", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_CounterColorGroup", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_CounterColorType", "", ""), 100, HorizontalAlignment.Left, True))
                ' The count column is right-aligned for numbers and auto-sizes at width -2, while
                ' the other three columns stay fixed at 90, 100 and 100 pixels.
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_CounterCount", "", ""), -2, HorizontalAlignment.Right, True))

            End With

            Return objListColumnCollection

        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView

                ' Clear removes columns and rows alike, so the counter rows must be added after
                ' this call.
                .Clear()

                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

#End Region

    End Class
End Namespace
