' Defines the seven columns of the box list, and tells from each box's edit flag whether the user
' box list holds errors or unsaved edits. CreateListColumns builds the column collection and
' ResetListColumns applies it to a ListView; the two flag checks walk the list and stop at the
' first match.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl.CListView

Namespace Utility
    ''' <summary>
    ''' The box list's columns, in the item numbers MfpBoxList's GetItemData reads (0 the status,
    ''' then number, name, attribute, owner, track and the paper-type setting), and the state of
    ''' the user boxes for the function tree.
    ''' </summary>
    Public Class CBox

        ''' <summary>
        ''' Each column's first argument is its item number, 0 to 6, in display order; the last
        ''' column's width is -2 rather than a pixel count, unlike the fixed widths before it.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, Library.CResource.GetResource("ListColumn_BoxID", "", ""), 60, HorizontalAlignment.Center, True))
                .Add(New CListColumn(2, Library.CResource.GetResource("ListColumn_BoxName", "", ""), 160, HorizontalAlignment.Left, True))
                .Add(New CListColumn(3, Library.CResource.GetResource("ListColumn_BoxAttribute", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New CListColumn(4, Library.CResource.GetResource("ListColumn_BoxOwner", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New CListColumn(5, Library.CResource.GetResource("ListColumn_TrackNo", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New CListColumn(6, Library.CResource.GetResource("ListColumn_GenFormatAutoCnv", "", ""), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            ' ListView.Clear removes the items as well as the columns, so the caller must refill
            ' the rows after the reset; the columns are added in the collection's order.
            lstView.Clear()
            For Each objListColumn As CListColumn In objListColumnCollection
                objListColumn.AddColumn(lstView.Columns)
            Next
        End Sub

        ''' <summary>Whether a box of the list is in error.</summary>
        Public Shared Function IsError(ByVal objUserBoxList As DataObjectV62.Device.Box.CUserBoxList) As Boolean
            For Each objBox As DataObjectV62.Device.Box.CBoxInfo In objUserBoxList
                ' Either error flag counts; an empty list, or one with no box in error, returns
                ' False.
                If objBox.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError OrElse objBox.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate Then Return True
            Next
            Return False
        End Function

        ''' <summary>Whether a box of the list is added, changed or deleted.</summary>
        Public Shared Function IsEdited(ByVal objUserBoxList As DataObjectV62.Device.Box.CUserBoxList) As Boolean
            For Each objBox As DataObjectV62.Device.Box.CBoxInfo In objUserBoxList
                Select Case objBox.EditFlag
                    ' Only these three flags count as edits, so a box whose flag is one of the
                    ' error flags is not reported here; IsError covers it.
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Return True
                End Select
            Next
            Return False
        End Function

    End Class
End Namespace
