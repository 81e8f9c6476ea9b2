' Defines the three columns of a run-setting list (status, run day, run weekday) and applies them
' to a WinForms ListView. CreateListColumns builds the column set, with indexes 0 to 2 and titles
' looked up by resource key. ResetListColumns then rebuilds a view's columns from such a
' collection. Callers build the collection first and pass it in.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl.CListView

Namespace Utility

    Public Class CRunSetting

        ''' <summary>
        ''' Set ListColumn of RunSetting
        ''' </summary>
        ''' <remarks>return column collection</remarks>
        Public Shared Function CreateListColumns() As CListColumnCollection

            ' A new collection is built on every call, so one caller changing its result does not
            ' affect another caller's columns.
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection

                ''--------------------------------------
                '' add ListColumn titleSTATUS(0)
                ''--------------------------------------
                .Add(New CListColumn(0, _
                     Library.CResource.GetResource("ListColumn_RunStatus", "", ""), 120, HorizontalAlignment.Left, True))

                ''--------------------------------------
                '' add ListColumn title ExecDay(1)
                ''--------------------------------------
                .Add(New CListColumn(1, _
                     Library.CResource.GetResource("ListColumn_RunDay", "", ""), 100, HorizontalAlignment.Center, True))

                ''--------------------------------------
                '' add ListColumn title ExecWeekDay(2)
                ''--------------------------------------
                .Add(New CListColumn(2, _
                     Library.CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, HorizontalAlignment.Center, True))

            End With

            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' Create Columns for ListView
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, _
                                           ByVal lstView As ListView)
            Dim objListColumn As CListColumn

            ' ListView.Clear removes columns as well as items, so calling this again on the same
            ' view rebuilds the columns rather than adding duplicates.
            With lstView

                ''------------------------------------
                '' reset item
                ''------------------------------------
                .Clear()

                ''-------------------------------------
                '' reset column
                ''------------------------------------
                For Each objListColumn In objListColumnCollection

                    ' Each column is handed the view's column collection in iteration order, so
                    ' the collection's order becomes the view's left-to-right order.
                    objListColumn.AddColumn(.Columns)

                Next    ' For Each

            End With    ' With lstView

            Exit Sub

        End Sub
    End Class
End Namespace
