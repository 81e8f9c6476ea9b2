' Applies fixed ListView presets for detail grids. Each preset empties the list and sets details
' view, grid lines, full-row selection and non-clickable headers between BeginUpdate and
' EndUpdate, so the control repaints once.
Imports System.Windows.Forms

Namespace Utility
    ''' <summary>
    ''' グラフィックユーティリティクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGuiUtil
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' リストビュースタイル設定関数
        ''' </summary>
        ''' <param name="target">引数</param>
        ''' <remarks></remarks>
        Public Shared Sub SetListViewStyle1(ByVal target As ListView)
            With target
                .BeginUpdate()

                .Columns.Clear()
                ' ListView.Clear removes both items and columns, so callers must add their columns
                ' again after any of these presets.
                .Clear()
                .View = System.Windows.Forms.View.Details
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

        Public Shared Sub SetListViewStyle2(ByVal target As ListView)
            With target
                .BeginUpdate()

                ' This preset greys the background, the same color SetListViewToDisable uses for a
                ' disabled list, and leaves AllowColumnReorder and HoverSelection unchanged.
                .Clear()
                .View = System.Windows.Forms.View.Details
                .GridLines = True
                .MultiSelect = False
                .FullRowSelect = True
                .HideSelection = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .BackColor = System.Drawing.SystemColors.Control

                .EndUpdate()
            End With
        End Sub
        Public Shared Sub SetListViewStyle3(ByVal target As ListView)
            With target
                .BeginUpdate()

                .Columns.Clear()
                .Clear()
                .View = System.Windows.Forms.View.Details
                .GridLines = True
                ' Same settings as the first preset, except that several rows can be selected at
                ' once.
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
