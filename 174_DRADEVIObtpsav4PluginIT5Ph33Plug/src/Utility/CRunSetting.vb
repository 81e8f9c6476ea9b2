' Builds the column definitions for the run setting list view and applies a column definition to a
' ListView. CreateListColumns returns a new collection whose headers are localized through
' CResource. ResetListColumns then takes that collection and the target ListView, empties the view
' and adds each column through its AddColumn.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.Log

Namespace Utility
Public Class CRunSetting

	''' <summary>
	''' Run setting list
	''' </summary>
	Public Shared Function CreateListColumns() As CListView.CListColumnCollection
		Dim objListColumns As CListView.CListColumnCollection = New CListView.CListColumnCollection

		With objListColumns
			'Run status
			.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_RunStatus", "", ""), 120, HorizontalAlignment.Left, True))
			'Day
			.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_RunDay", "", ""), 100, HorizontalAlignment.Center, True))
			'Week
			.Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, HorizontalAlignment.Center, True))
		End With

		Return objListColumns

	End Function

	''' <summary>
	''' ListViewのコラムの設定
	''' </summary>
	Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
		Dim objListColumn As CListView.CListColumn

		With lstView
			' ListView.Clear removes both items and columns, so calling this again rebuilds the
			' columns rather than appending a second set.
			.Clear()

			For Each objListColumn In objListColumnCollection
				objListColumn.AddColumn(.Columns)
			Next
		End With

	End Sub

End Class
End Namespace
