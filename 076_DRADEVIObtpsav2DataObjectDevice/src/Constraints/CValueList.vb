Namespace Constraints
	''' <summary>
	''' Typed list of CValueInf over CollectionBase; CollectionBase rejects Nothing items with
	''' ArgumentNullException on Add, Insert and the indexer setter.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
	Public Class CValueList
		Inherits System.Collections.CollectionBase

#Region "Properties"

		''' --------------------------------------------------------------
		''' <summary>
		''' get/set CValueInf Object by index
		''' </summary>
		''' <value>value list object</value>
		''' <returns>value list object</returns>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Default Public Property Item(ByVal index As Integer) As CValueInf
			Get
				' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
				Return CType(List.Item(index), CValueInf)
			End Get
			Set(ByVal value As CValueInf)
				List.Item(index) = value
			End Set
		End Property

#End Region

#Region "Public Method"


		''' --------------------------------------------------------------
		''' <summary>
		''' Add value list object
		''' </summary>
		''' <param name="value">add object</param>
		''' <returns>add index</returns>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Public Function Add(ByVal value As CValueInf) As Integer
			Return Me.List.Add(value)
		End Function
		''' --------------------------------------------------------------
		''' <summary>
		''' Find value list object
		''' </summary>
		''' <param name="value">find object</param>
		''' <returns>find index</returns>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Public Function IndexOf(ByVal value As CValueInf) As Integer
			' IndexOf, Contains and Remove use Object.Equals, which CValueInf does not override,
			' so they match the same instance only, never an equal copy.
			Return Me.List.IndexOf(value)
		End Function
		''' --------------------------------------------------------------
		''' <summary>
		''' insert value by index
		''' </summary>
		''' <param name="index">insert index</param>
		''' <param name="value">insert object</param>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
			' index may equal Count, which appends.
			Me.List.Insert(index, value)
		End Sub
		''' --------------------------------------------------------------
		''' <summary>
		''' Remove value by object
		''' </summary>
		''' <param name="value">Remove object</param>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Public Sub Remove(ByVal value As CValueInf)
			' CollectionBase throws ArgumentException when value is not in the list.
			Me.List.Remove(value)
		End Sub
		''' --------------------------------------------------------------
		''' <summary>
		''' Check value list object
		''' </summary>
		''' <param name="value">check object</param>
		''' <returns>True:exist object false:not exist object</returns>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Public Function Contains(ByVal value As CValueInf) As Boolean
			Return Me.List.Contains(value)
		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copyed object</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CValueList
			Dim ret As New CValueList
			Dim i As Integer
			For i = 0 To Me.Count - 1
				' Each element is copied, so editing the copy leaves this list's items unchanged.
				ret.Add(Me.Item(i).Copy)
			Next

			Return ret

		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' is object same or not 
		''' </summary>
		''' <param name="objInfo">compare object</param>
		''' <returns>True:same False:different</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function Equals(ByVal objInfo As CValueList) As Boolean
			' Unlike the other Equals methods here, Nothing gives False rather than throwing.
			If (objInfo Is Nothing) Then
				Return False
			End If
			' Comparison is positional: the same items in another order are unequal.
			If objInfo.Count <> Me.Count Then
				Return False
			End If
			Dim i As Integer
			For i = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next
			Return True

		End Function

#End Region

	End Class


End Namespace
