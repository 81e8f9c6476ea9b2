' Typed list of track items built on CollectionBase, with lookups by numeric track ID and by name,
' edit-state summaries over all items, deep copy and element-wise comparison. Copy also backs the
' ICopyPastable Clone, and DataCount reports the item count.
Imports DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Xml.Serialization

Namespace UserAuth
	'*************************************************************************
	'* トラック情報
	'*************************************************************************
	<XmlType(Namespace:="DataObjectV716.Device.UserAuth")>
	Public Class CTrackInfoCollection
		Inherits CollectionBase
		Implements ICopyPastable

#Region "●プロパティ"
		Default Public Property Item(ByVal index As Integer) As CTrackInfo
			Get
				' The cast throws InvalidCastException if the underlying list ever holds something
				' other than a track item.
				Return CType(List(index), CTrackInfo)
			End Get
			Set(ByVal value As CTrackInfo)
				List(index) = value
			End Set
		End Property

#Region "◆トラックID情報"
		''' <summary>
		''' TrackID is text. Entries with non-numeric IDs are skipped, and the first numeric match
		''' wins. An ID that is not a whole Int32, such as "1.5", is skipped as well. Returns Nothing when nothing matches.
		''' </summary>
		Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
			Get
				For i As Integer = 0 To Me.Count - 1 Step 1
					Dim parsedID As Integer
					If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) = False Then Continue For
					If parsedID <> TrackID Then Continue For
					Return Me.Item(i)
				Next
				Return Nothing
			End Get
		End Property
#End Region

#Region "◆トラック名称情報"
		Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
			Get
				'pswIf410-226への対応
				If TrackName Is Nothing OrElse "".Equals(TrackName) Then
					' Nothing or an empty name returns Nothing at once, so an empty name never
					' matches a track whose name is empty.
					Return Nothing
				End If

				For i As Integer = 0 To Me.Count - 1 Step 1
					' String.Equals is ordinal and case-sensitive, and the first match in list
					' order is returned.
					If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) = False Then Continue For
					Return Me.Item(i)
				Next
				Return Nothing
			End Get
		End Property
#End Region

#End Region
#Region "◇トラック数を返す関数(GetEntryCount)"

		''' <summary> 
		''' 登録されたトラック数を取得する
		''' </summary>
		''' <returns>登録されたトラックの数
		''' </returns>
		''' <remarks>
		''' </remarks>
		Public Function GetEntryCount() As Integer
			Dim cnt As Integer = 0

			For i As Integer = 0 To Me.Count - 1
				' Only items flagged Registered are counted; Modified, NoChange and other states
				' are not, so this differs from counting items whose IsEntry is True.
				If Me.Item(i).EditFlag = EEditFlag.Registered Then
					cnt += 1
				End If
			Next
			Return cnt
		End Function
#End Region
		Public Function IsError() As Boolean
			' Returns True as soon as any item is in an error state; an empty collection gives
			' False, and IsEdited below works the same way.
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).IsError() = True Then
					Return True
				End If
			Next

			Return False
		End Function

		Public Function IsEdited() As Boolean
			For index As Integer = 0 To Me.Count - 1
				If (Me.Item(index).IsEdited = True) Then
					Return True
				End If
			Next

			Return False
		End Function

#Region "●配列の操作メソッド"
		''' <summary>
		''' 個々のCTrackInfoをCTrackInfoCollectionに追加する
		''' </summary>
		Public Overloads Function Add(ByVal value As CTrackInfo) As Integer
			' List.Add returns the index at which the item was stored.
			Return (List.Add(value))
		End Function
		''' <summary>
		''' 要素のインデックスを取得する
		''' </summary>
		Public Overloads Function IndexOf(ByVal value As CTrackInfo) As Integer
			Return (List.IndexOf(value))
		End Function
		''' <summary>
		''' 個々のCTrackInfoをCTrackInfoCollectionの指定された場所に挿入する
		''' </summary>
		Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
			List.Insert(index, value)
		End Sub
		''' <summary>
		''' 要素を削除する
		''' </summary>
		Public Overloads Sub Remove(ByVal value As CTrackInfo)
			' Remove, IndexOf and Contains go through the list's Object.Equals, which the track
			' item's Equals overload does not override, so they match by reference, not by
			' content.
			List.Remove(value)
		End Sub
		''' <summary>
		''' 要素を所有しているかの検索
		''' </summary>
		Public Overloads Function Contains(ByVal value As CTrackInfo) As Boolean
			Return (List.Contains(value))
		End Function
#End Region

#Region "◇自身(CTrackInfoCollection型)の複製を返す関数(Copy)"
		Public Function Copy() As CTrackInfoCollection
			' Each item is deep copied through its own Copy, so the new collection shares no track
			' objects with this one.
			Dim r As New CTrackInfoCollection
			For i As Integer = 0 To Me.Count - 1 Step 1
				r.Add(Me.Item(i).Copy)
			Next
			Return r
		End Function
#End Region

#Region "◇対象オブジェクト(CTrackInfoCollection型)と自身が等しいかを返す関数(Equals)"
		''' <summary>
		''' 対象オブジェクト(CTrackInfoCollection型)と自身が等しいかを返す関数
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト(CTrackInfoCollection型)
		''' </param>
		''' <returns>比較オブジェクト(CTrackInfoCollection型)と自身が等しいか否か
		''' </returns>
		''' <remarks>
		'''　オブジェクトに定義された全てのプロパティの値が等しい(値がNothing/nullの場合も含む)場合に等しいと判断する
		''' </remarks>
		Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
			' Nothing or a different count is unequal; otherwise items are compared by position,
			' so the same items in another order are unequal, and each pair uses the track item's
			' Equals, which ignores edit and display flags.
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False

			For i As Integer = 0 To Me.Count - 1 Step 1
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
			Next

			Return True
		End Function
#End Region

		Public Function VersionKey() As String Implements ICopyPastable.VersionKey
			Return "DataObjectV716"
		End Function

		Public Function Clone() As Object Implements ICopyPastable.Clone
			Return Me.Copy()
		End Function

		Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
			' Only the target type is recorded; no item data is written into the serialisation
			' info.
			info.SetType(GetType(CTrackInfoCollection))
			Return
		End Sub

		Public Function DataCount() As Integer Implements ICopyPastable.DataCount
			Return Me.Count
		End Function
	End Class
End Namespace
