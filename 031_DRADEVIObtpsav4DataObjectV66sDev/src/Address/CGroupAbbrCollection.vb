' A strongly typed list of CGroupAbbr entries built on CollectionBase. The inner List does the
' storage, and these members only cast to and from CGroupAbbr. Copy and Equals work item by item
' through CGroupAbbr.Copy and CGroupAbbr.Equals. The other queries scan each entry's edit flag or
' group number.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine

Namespace Address
	<Xml.Serialization.XmlType(Namespace := "DataObjectV66s.Device.Address")> _
	Public Class CGroupAbbrCollection
		Inherits CollectionBase
#Region "定数定義"
		Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "処理"
		Default Public Property Item(ByVal index As Integer) As CGroupAbbr
			Get
				Return CType(Me.List(index), CGroupAbbr)

			End Get

			Set(ByVal value As CGroupAbbr)

				Me.List(index) = value

			End Set

		End Property

		Public Function Add(ByVal value As CGroupAbbr) As Integer

			Return Me.List.Add(value)

		End Function

		''' <summary>
		''' IndexOf, Remove and Contains go through IList and match by reference, because CGroupAbbr
		''' does not override Equals(Object); use ContainsKey to look up by group number.
		''' </summary>
		Public Function IndexOf(ByVal value As CGroupAbbr) As Integer

			Return Me.List.IndexOf(value)

		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)

			Me.List.Insert(index, value)

		End Sub

		Public Sub Remove(ByVal value As CGroupAbbr)

			Me.List.Remove(value)

		End Sub

		Public Function Contains(ByVal value As CGroupAbbr) As Boolean

			Return Me.List.Contains(value)

		End Function

		''' <summary>
		''' Each entry is duplicated with CGroupAbbr.Copy, so the new collection holds separate
		''' entry objects in the same order.
		''' </summary>
		Public Function Copy() As CGroupAbbrCollection
			Dim result As New CGroupAbbrCollection()
			For i As Integer = 0 To Me.Count - 1
				result.Add(Me.Item(i).Copy)
			Next
			Return result
		End Function

		''' <summary>
		''' Order matters, so equal entries at different positions give False. Each pair is compared
		''' with CGroupAbbr.Equals, which ignores EditFlag.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If Not objInfo.Count = Me.Count Then
				Return False
			End If
			For i As Integer = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next
			Return True
		End Function

		''' <summary>
		''' Counts only Registered entries; Modified and Appended entries are not counted, although
		''' CGroupAbbr.IsEntry accepts them.
		''' </summary>
		Public Function GetEntryCount() As Integer
			Dim cntRegisterd As Integer = 0
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).EditFlag = EEditFlag.Registered Then
					cntRegisterd += 1
				End If
			Next i
			Return cntRegisterd

		End Function

		''' <summary>
		''' エラーがあるのかを調べる
		''' </summary>
		''' <returns>True：エラーあり、False：なし</returns>
		Public Function IsError() As Boolean
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).IsError Then
					Return True
				End If
			Next i
			Return False
		End Function

		''' <summary>
		''' 変更が行われているのかを調べる
		''' </summary>
		''' <returns>True：変更あり、False：なし</returns>
		Public Function IsEdited() As Boolean
			For i As Integer = 0 To Me.Count - 1
				If Me.Item(i).IsEdited Then
					Return True
				End If
			Next i
			Return False
		End Function

		''' <summary>
		''' A null target or a null or empty number gives False. Otherwise the match is an exact
		''' string compare, so 7 does not find an entry stored as 007.
		''' </summary>
		Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
			If target Is Nothing Then
				Return False
			End If
			If (target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("")) Then
				Return False
			End If
			For i As Integer = 0 To Me.Count - 1
				If target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo) Then
					Return True
				End If
			Next i
			Return False
		End Function

#End Region

	End Class

End Namespace
