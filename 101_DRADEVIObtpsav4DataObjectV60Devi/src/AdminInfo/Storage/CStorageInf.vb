' Describes device storage as XML-serializable objects: CStorageInf holds a CStorage, which wraps
' a CRamList, plus a CHardDiskList, and each list holds CRam or CHardDisk entries whose identity,
' size and usage are kept as strings. Copy runs top-down, with each level calling Copy on its
' children, so the result has new lists and new entries. Equals follows the same path, delegating
' to each child's typed Equals; the lists compare the count first and then entries by position, so
' order matters. The container properties are created in their field initialisers, so a new
' CStorageInf can be copied and compared without further setup.
Namespace AdminInfo.Storage
	' ------------------------------------------------------------
	''' <summary>HardDisk</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV60.Device.AdminInfo.Storage")> Public Class CHardDisk
		Private myName As String = ""
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property
		''' <summary>
		''' Size and Used are text, not numbers, so Equals compares them literally: "1024" and
		''' "1024.0" are different values.
		''' </summary>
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
		Public Function Copy() As CHardDisk
			Dim objRes As New CHardDisk
			With objRes
				.Name = Me.Name
				.Size = Me.Size
				.Used = Me.Used
			End With
			Return objRes
		End Function
		''' <summary>
		''' Ordinal comparison of Name, Size and Used in that order; objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
			With objInfo
				If Not Me.Name.Equals(.Name) Then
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
	' ------------------------------------------------------------
	''' <summary>HardDisk List</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV60.Device.AdminInfo.Storage")> Public Class CHardDiskList
		Inherits CollectionBase
		''' <summary>
		''' Typed wrapper over CollectionBase's inner List. XmlSerializer fills such a collection
		''' through the public parameterless constructor, the Add method and the Integer indexer.
		''' </summary>
		Public Sub New()
		End Sub
		''' <summary>
		''' Casts the stored object back to CHardDisk; an index outside 0 to Count - 1 throws
		''' ArgumentOutOfRangeException from the underlying list.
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
		''' IndexOf, Remove and Contains search with Equals(Object), which CHardDisk's typed
		''' overload does not replace, so they find only the same instance, never a copy with equal
		''' fields.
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
		''' Adds a copy of each entry in index order, so the new list has the same count and order
		''' but shares no entries; an empty list yields a new empty list.
		''' </summary>
		Public Function Copy() As CHardDiskList
			Dim objRes As New CHardDiskList
			For i As Integer = 0 To Me.Count - 1
				objRes.Add(Me(i).Copy)
			Next
			Return objRes
		End Function
		''' <summary>
		''' Nothing or a different count returns False before any entry is read, then entries are
		''' checked pairwise by index. Lists [A, B] and [B, A] are therefore unequal even though
		''' they hold the same disks.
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
	' ------------------------------------------------------------
	''' <summary>Memory Information</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV60.Device.AdminInfo.Storage")> Public Class CRam
		''' <summary>
		''' Same shape as CHardDisk, with StorageType in place of Name.
		''' </summary>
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
	' ------------------------------------------------------------
	''' <summary>Memory List</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV60.Device.AdminInfo.Storage")> Public Class CRamList
		Inherits CollectionBase
		''' <summary>
		''' Same typed wrapper as CHardDiskList, for CRam entries; IndexOf, Remove and Contains
		''' likewise match by reference.
		''' </summary>
		Public Sub New()
		End Sub
		Default Public Property Item(ByVal index As Integer) As CRam
			Get
				Return CType(List(index), CRam)
			End Get
			Set(ByVal Value As CRam)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CRam) As Integer
			Return (List.Add(value))
		End Function
		Public Function IndexOf(ByVal value As CRam) As Integer
			Return (List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As CRam)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CRam) As Boolean
			Return (List.Contains(value))
		End Function
		Public Function Copy() As CRamList
			Dim objRes As New CRamList
			For i As Integer = 0 To Me.Count - 1
				objRes.Add(Me(i).Copy)
			Next
			Return objRes
		End Function
		''' <summary>
		''' Order-sensitive, like CHardDiskList.Equals: Nothing or a count mismatch gives False
		''' before any entry is compared.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False
			For i As Integer = 0 To Me.Count - 1
				If Not objInfo(i).Equals(Me(i)) Then Return False
			Next
			Return True
		End Function
	End Class
	''' <summary>
	''' Only the RAM list is held here; disk entries sit beside this object in CStorageInf.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV60.Device.AdminInfo.Storage")> Public Class CStorage
		Private myRamList As CRamList = New CRamList
		Public Property RamList() As CRamList
			Get
				Return myRamList
			End Get
			Set(ByVal Value As CRamList)
				myRamList = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		Public Function Copy() As CStorage
			Dim objRes As New CStorage
			With objRes
				.RamList = Me.RamList.Copy
			End With
			Return objRes
		End Function
		''' <summary>
		''' Delegates to CRamList.Equals, which returns False when the other list is Nothing;
		''' objInfo itself must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
			With objInfo
				If Not Me.RamList.Equals(.RamList) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
	' ------------------------------------------------------------
	''' <summary>Storage Information</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV60.Device.AdminInfo.Storage")> Public Class CStorageInf
		Private myStorage As CStorage = New CStorage()
		Public Property Storage() As CStorage
			Get
				Return myStorage
			End Get
			Set(ByVal Value As CStorage)
				myStorage = Value
			End Set
		End Property
		Private myHardDiskList As CHardDiskList = New CHardDiskList()
		Public Property HardDiskList() As CHardDiskList
			Get
				Return myHardDiskList
			End Get
			Set(ByVal Value As CHardDiskList)
				myHardDiskList = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		''' <summary>
		''' Copies Storage and then HardDiskList, both through their own Copy, so neither property
		''' may be Nothing on this instance.
		''' </summary>
		Public Function Copy() As CStorageInf
			Dim objRes As New CStorageInf
			With objRes
				.Storage = Me.Storage.Copy()
				.HardDiskList = Me.HardDiskList.Copy()
			End With
			Return objRes
		End Function
		Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
			With objInfo
				If Not Me.Storage.Equals(.Storage) Then
					Return False
				End If
				If Not Me.HardDiskList.Equals(.HardDiskList) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
