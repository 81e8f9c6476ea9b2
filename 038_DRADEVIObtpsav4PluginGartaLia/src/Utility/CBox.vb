' Defines the column layout of the box list. The SUBITEM constants give each column's sub-item
' index. CreateListColumns builds a column collection from them with localized headers, widths and
' alignment, and ResetListColumns applies such a collection to a ListView.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace Utility

	Public Class CBox

		'' SubItemのIndex定数定義

		Public Const SUBITEM_BOX_ID As Integer = 0

		Public Const SUBITEM_BOX_NAME As Integer = 1

		Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 2

		' カタログ上ではボックスのOwner、カスタマイズページ上ではボックスのTypeとなっている
		Public Const SUBITEM_OWNER As Integer = 3

		Public Const SUBITEM_TRACK_ID As Integer = 4


		''' <summary>
		''' ボックスリストのカラム項目を生成する
		''' </summary>
		''' <returns>ボックスリストのカラム項目</returns>
		''' <history>
		'''   2009/11/5　新規作成
		''' </history>
		Public Shared Function CreateListColumns() As CListColumnCollection
			Dim objListColumnCollection As New CListColumnCollection

			With objListColumnCollection
				'---------------------------------------------------------------------------------
				'　カラムインデックス設定
				'---------------------------------------------------------------------------------
				.Add(New CListColumn(CBox.SUBITEM_BOX_ID _
				   , CResource.GetResource("ListColumn_BoxID"), 60, HorizontalAlignment.Center, True))
				' Columns are added in the order of the SUBITEM constants 0 to 4, so each header's
				' position matches the sub-item index used for the rows. Name is the only column
				' given -2 instead of a fixed width.
				.Add(New CListColumn(CBox.SUBITEM_BOX_NAME _
				   , CResource.GetResource("ListColumn_BoxName"), -2, HorizontalAlignment.Left, True))
				.Add(New CListColumn(CBox.SUBITEM_BOX_ATTRIBUTE _
				   , CResource.GetResource("ListColumn_BoxAttribute"), 80, HorizontalAlignment.Left, True))
				.Add(New CListColumn(CBox.SUBITEM_OWNER _
				   , CResource.GetResource("ListColumn_BoxOwner"), 80, HorizontalAlignment.Left, True))
				.Add(New CListColumn(CBox.SUBITEM_TRACK_ID _
				   , CResource.GetResource("ListColumn_TrackNo"), 80, HorizontalAlignment.Left, True))
			End With

			Return objListColumnCollection
		End Function

		''' <summary>
		''' リストのカラムを初期化する
		''' </summary>
		''' <param name="objListColumnCollection">ボックスリストのカラム項目</param>
		''' <param name="lstView">リスト</param>
		''' <history>
		'''   2009/11/5　新規作成
		''' </history>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection _
		   , ByVal lstView As ListView)
			Dim ColumnIdx As CListColumn
			With lstView
				' ListView.Clear removes the existing items as well as the columns, so call this
				' before filling rows, not after.
				.Clear()

				For Each ColumnIdx In objListColumnCollection
					With ColumnIdx
						' Each column adds itself to the view's Columns, in the collection's
						' enumeration order.
						.AddColumn(lstView.Columns)
					End With
				Next

			End With
		End Sub

	End Class
End Namespace
