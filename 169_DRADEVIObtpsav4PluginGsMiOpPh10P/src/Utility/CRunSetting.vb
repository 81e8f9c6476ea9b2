' Builds the three columns of the run-condition ListView, with header titles read from resources.
' CreateListColumns produces the collection, and the caller then passes it with the target control
' to ResetListColumns.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView

Namespace Utility
''' <summary>
''' 実行条件設定に関するUtilityクラス
''' </summary>
''' <remarks></remarks>

Public Class CRunSetting

	''' <summary>
	''' ListView用データ一覧作成
	''' </summary>
	''' <returns>Listカラムコレクション</returns>
	''' <remarks>
	''' </remarks>
	Public Shared Function CreateListColumns() As CListColumnCollection
		Dim objListColumnCollection As New CListColumnCollection
		With objListColumnCollection
			' Indexes 0 to 2 follow the order in which the columns are added here.
			.Add(New CListColumn(0, Library.CResource.GetResource("ListColumn_RunStatus", "", ""), 120, HorizontalAlignment.Left, True))
			.Add(New CListColumn(1, Library.CResource.GetResource("ListColumn_RunDay", "", ""), 100, HorizontalAlignment.Center, True))
			.Add(New CListColumn(2, Library.CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, HorizontalAlignment.Center, True))
		End With

		Return objListColumnCollection
	End Function

	''' <summary>
	''' ListView用データ一覧を設定
	''' </summary>
	''' <param name="objListColumnCollection"></param>
	''' <remarks>
	''' </remarks>
	Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
		With lstView
			' ListView.Clear removes every item as well as every column, so run this before
			' filling rows, never after.
			.Clear()
			For Each objListColumn As CListColumn In objListColumnCollection
				objListColumn.AddColumn(.Columns)
			Next
		End With
	End Sub

End Class
End Namespace
