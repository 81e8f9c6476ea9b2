' Typed list of CValueInf items built on CollectionBase. Copy builds a new list from per-item
' copies, and Equals compares two lists position by position.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
	Public Class CValueList
		Inherits System.Collections.CollectionBase
		Default Public Property Item(ByVal index As Integer) As CValueInf
			Get
				Return DirectCast(List(index), CValueInf)
			End Get
			Set(ByVal value As CValueInf)
				List(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As CValueInf) As Integer
			Return List.Add(value)
		End Function

		''' <summary>
		''' Lookup goes through the ArrayList behind CollectionBase, which matches items by
		''' Object.Equals. CValueInf does not override that method, so IndexOf, Contains and Remove
		''' match by reference rather than by CValueInf.Equals.
		''' </summary>
		Public Function IndexOf(ByVal value As CValueInf) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CValueInf)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CValueInf) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' コピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CValueList
			Dim objValueList As New CValueList()

			' Each item goes through CValueInf.Copy before it is added, so a Nothing item stops
			' the copy with an exception.
			For i As Integer = 0 To Me.Count - 1
				objValueList.Add(Me(i).Copy())
			Next


			Return objValueList
		End Function

		''' <summary>
		''' 等価比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>比較結果(true:等価)</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If

			If objInfo.Count <> Me.Count Then
				Return False
			End If

			' Order counts: a list holding a then b is unequal to one holding b then a, even with
			' the same items, because index 0 is only compared with index 0.
			For i As Integer = 0 To Me.Count - 1
				If Not objInfo(i).Equals(Me(i)) Then
					Return False
				End If
			Next


			Return True
		End Function

	End Class
End Namespace
