' Builds the four-column layout of the counter list (type, color group, color type, count) and
' reloads a ListView's columns from it. Reloading clears the view and adds each column in order.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView

Namespace Utility
    Public Class CDeviceCounterInfo

        ''' <summary>
        ''' カラム作成
        ''' </summary>
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_CounterType"), 90, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_CounterColorGroup"), 100, HorizontalAlignment.Left, True))
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_CounterColorType"), 100, HorizontalAlignment.Left, True))
                ' Count is the only right-aligned column and the only one with width -2.
                .Add(New CListColumn(3, CResource.GetResource("ListColumn_CounterCount"), -2, HorizontalAlignment.Right, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' カラムをリサイズする
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)

            With lstView
                ' Clear removes rows as well as columns, so counter rows must be added again
                ' afterwards.
                .Clear()

                Dim objListColumn As CListColumn
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub
    End Class
End Namespace
