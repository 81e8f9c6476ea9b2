' Provides a typed list of CHardDisk entries built on CollectionBase, plus a memory descriptor
' with the same text-valued shape. The list's Add, Insert, Remove, IndexOf and Contains pass
' straight through to the inner list. Copy and Equals walk the entries by index and hand each one
' to CHardDisk.Copy or CHardDisk.Equals, which gives a deep copy and an order-sensitive
' comparison.
Namespace AdminInfo.Storage
	' ------------------------------------------------------------
	''' <summary>HardDisk List</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Storage")> Public Class CHardDiskList
		Inherits CollectionBase
		Public Sub New()
		End Sub
		''' <summary>
		''' The cast succeeds only for a CHardDisk or Nothing, and an index outside 0 to Count - 1
		''' raises the inner list's ArgumentOutOfRangeException.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CHardDisk
			Get
				Return CType(List(index), CHardDisk)
			End Get
			Set(ByVal Value As CHardDisk)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CHardDisk) As Integer
			Return (List.Add(value))
		End Function
		''' <summary>
		''' IndexOf, Remove and Contains match entries by reference, because CHardDisk does not
		''' override Object.Equals; a value-equal copy of an entry is not found.
		''' </summary>
		Public Function IndexOf(ByVal value As CHardDisk) As Integer
			Return (List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As CHardDisk)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CHardDisk) As Boolean
			Return (List.Contains(value))
		End Function

		''' <summary>
		''' Each entry is duplicated through CHardDisk.Copy, so later edits to the result never
		''' reach this list's disks; a Nothing entry makes the call fail.
		''' </summary>
		Public Function Copy() As CHardDiskList
			Dim objRes As New CHardDiskList
			For i As Integer = 0 To Me.Count - 1
				objRes.Add(Me(i).Copy)
			Next
			Return objRes
		End Function
		''' <summary>
		''' Entries are paired by index, so the same disks in a different order compare unequal; for
		''' example, [A, B] against [B, A] fails at index 0. A Nothing entry in either list raises
		''' NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False
			For i As Integer = 0 To Me.Count - 1
				If Not objInfo(i).Equals(Me(i)) Then Return False
			Next
			Return True
		End Function

	End Class
End Namespace

Namespace AdminInfo.Storage
	' ------------------------------------------------------------
	''' <summary>Memory Information</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Storage")> Public Class CRam
		Private myStorageType As String = ""
		Public Property StorageType() As String
			Get
				Return myStorageType
			End Get
			Set(ByVal Value As String)
				myStorageType = Value
			End Set
		End Property
		Private mySize As String = ""
		Public Property Size() As String
			Get
				Return mySize
			End Get
			Set(ByVal Value As String)
				mySize = Value
			End Set
		End Property
		Private myUsed As String = ""
		Public Property Used() As String
			Get
				Return myUsed
			End Get
			Set(ByVal Value As String)
				myUsed = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CRam
			Dim objRes As New CRam
			With objRes
				.StorageType = Me.StorageType
				.Size = Me.Size
				.Used = Me.Used
			End With
			Return objRes
		End Function
		''' <summary>
		''' Works like CHardDisk.Equals but compares StorageType, Size and Used, all ordinally, and
		''' a Nothing argument raises NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
			With objInfo
				If Not Me.StorageType.Equals(.StorageType) Then
					Return False
				End If
				If Not Me.Size.Equals(.Size) Then
					Return False
				End If
				If Not Me.Used.Equals(.Used) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace

