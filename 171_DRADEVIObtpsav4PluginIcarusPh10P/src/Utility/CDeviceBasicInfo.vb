' Builds the two-column layouts (item name and value) for three device information lists: basic
' info, last access per function, and device status. It also applies a layout to a ListView. Each
' factory returns a new collection whose first column is TITLE_WIDTH wide and whose second
' auto-sizes. ResetListColumns clears the view before adding the columns in order.
#Region " Option・Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
 
#End Region

Namespace Utility
    Public Class CDeviceBasicInfo

#Region "フィールド"

        ''' <summary>
        ''' Pixel width of the first column in all three layouts, so changing it widens all of them
        ''' alike.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 100

#End Region

#Region " Method "

#Region " DeviceInfo "

        Public Shared Function CreateBasicListColumns() As CListView.CListColumnCollection

            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection

                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_CommonItemName", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                ' Width -2 makes the value column auto-size in a WinForms header, unlike the fixed
                ' title column.
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_CommonItemValue", "", ""), -2, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        Public Shared Function CreateLastAccessListColumns() As CListView.CListColumnCollection

            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection

                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_FunctionName", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_LastAccessDate", "", ""), -2, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        Public Shared Function CreateDeviceStatusListColumns() As CListView.CListColumnCollection

            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection

                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_DeviceStatusItem", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_DeviceStatusValue", "", ""), -2, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView

                ' Clearing first removes both the old columns and the rows, so repeated calls do
                ' not stack columns, and the list must be refilled afterwards.
                .Clear()

                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

#End Region

#End Region

    End Class
End Namespace
