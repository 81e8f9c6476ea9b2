' Three presets turn a ListView into a details grid with gridlines, full-row selection and
' non-clickable headers. Each preset is wrapped in BeginUpdate and EndUpdate so the control
' repaints once. Each preset calls Clear, which removes existing items and columns, so they must
' be added again afterwards.
Namespace Utility
''' <summary>
''' GUI Util Class
''' </summary>
Public Class CGuiUtil
    ''' <summary>ListView Style1 Setting</summary>
    Public Shared Sub SetListViewStyle1(ByVal target As ListView)
        With target
            .BeginUpdate()
            .Columns.Clear()
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True
            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EndUpdate()
        End With

    End Sub

    ''' <summary>ListView Style2 Setting</summary>
    Public Shared Sub SetListViewStyle2(ByVal target As ListView)
        With target
            .BeginUpdate()
            .Clear()
            .View = View.Details
            .GridLines = True
            .MultiSelect = False
            .FullRowSelect = True
            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            ' Style2 differs from Style1 by its Control-coloured background and by leaving
            ' AllowColumnReorder and HoverSelection unchanged.
            .BackColor = SystemColors.Control
            .EndUpdate()
        End With
    End Sub

    ''' <summary>ListView Style3 Setting</summary>
    Public Shared Sub SetListViewStyle3(ByVal target As ListView)
        With target
            .BeginUpdate()
            .Columns.Clear()
            .Clear()
            .View = View.Details
            .GridLines = True
            ' Style3 matches Style1 except that it allows multiple selection.
            .MultiSelect = True
            .FullRowSelect = True
            .AllowColumnReorder = False
            .HideSelection = False
            .HoverSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .EndUpdate()
        End With

    End Sub
End Class
End Namespace
