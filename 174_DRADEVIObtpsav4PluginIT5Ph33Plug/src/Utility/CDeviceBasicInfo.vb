' Builds three two-column list layouts and reloads a ListView's columns from any one of them. The
' three layouts are basic info (name and value), last access (function and date) and device status
' (item and value). Each layout puts a title column of TITLE_WIDTH first and a value column of
' width -2 second. ResetListColumns clears the view and adds the given columns in order.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView

Namespace Utility
    Public Class CDeviceBasicInfo
        ''' <summary>
        ''' All three layouts use this for their first column, so changing it widens or narrows all
        ''' of them.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 100

        ''' <summary>
        ''' カラム作成
        ''' </summary>
        Public Shared Function CreateBasicListColumns() As CListColumnCollection
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_CommonItemName"), TITLE_WIDTH, HorizontalAlignment.Left, True))
                ' In each layout the value column, not the title column, has the -2 width.
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_CommonItemValue"), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function


        ''' <summary>
        ''' カラム作成
        ''' </summary>
        Public Shared Function CreateLastAccessListColumns() As CListColumnCollection
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_FunctionName"), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_LastAccessDate"), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' カラム作成
        ''' </summary>
        Public Shared Function CreateDeviceStatusListColumns() As CListColumnCollection
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_DeviceStatusItem"), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_DeviceStatusValue"), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' カラムをリサイズする
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)

            With lstView
                ' ListView.Clear also drops any rows, so the view must be filled again after its
                ' columns are reset.
                .Clear()

                Dim objListColumn As CListColumn
                For Each objListColumn In objListColumnCollection
                    ' Each column is added through its own AddColumn into the view's column
                    ' collection, in enumeration order.
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

    End Class
End Namespace
