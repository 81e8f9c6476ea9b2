' Three ListView presets, each wrapped in BeginUpdate/EndUpdate so the view repaints once. All use
' Details view with grid lines, full-row selection, visible selection and non-clickable headers.
' They differ in column clearing, multi-select and background colour.
Imports System.Windows.Forms

Namespace RTUAFileLib.Utility

    Public Class GuiUtil

        ''' <summary>
        ''' ListViewの初期化/属性の設定 （その他タブ用）
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub SetListViewStyle1(ByVal target As ListView)
            ' Single-selection preset that resets items and columns and blocks column reordering
            ' and hover selection.
            With target
                .BeginUpdate()
                .Columns.Clear()
                ' ListView.Clear removes columns as well as items, so callers must add columns
                ' again after any preset.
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

        ''' <summary>
        ''' ListViewの初期化/属性の設定 （取込,再編成,出力タブ用）
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub SetListViewStyle2(ByVal target As ListView)
            ' Single-selection preset with the grey Control background, the same colour
            ' SetListViewToDisable uses for the disabled look.
            With target
                .BeginUpdate()
                .Clear()
                .View = View.Details
                .GridLines = True
                .MultiSelect = False
                .FullRowSelect = True
                .HideSelection = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .BackColor = System.Drawing.SystemColors.Control
                .EndUpdate()
            End With
        End Sub

        ''' <summary>
        ''' ListViewの初期化/属性の設定 （プレビュータブ用）
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub SetListViewStyle3(ByVal target As ListView)
            ' Same as SetListViewStyle1 except MultiSelect is on, so several rows can be selected
            ' at once.
            With target
                .BeginUpdate()
                .Columns.Clear()
                .Clear()
                .View = View.Details
                .GridLines = True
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
