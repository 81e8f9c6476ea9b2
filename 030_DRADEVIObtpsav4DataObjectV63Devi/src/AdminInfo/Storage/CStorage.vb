' Models storage details for XML serialization: CStorageInf pairs a CStorage, which holds a
' CRamList of CRam entries, with a CHardDiskList. Every level offers Copy, which builds a fresh
' object and fills it through each child's own Copy. Every level also offers a typed Equals that
' compares child by child and stops at the first mismatch. The XmlType attributes put all three
' types in one XML namespace.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Storage")>
	Public Class CStorageInf
		''' <summary>
		''' Created up front so Copy and Equals can call into it without a null check; the setter
		''' stores the given reference as is, and a part set to Nothing makes Copy and Equals throw.
		''' </summary>
		Private myStorage As New CStorage
		Public Property Storage() As CStorage
			Get
				Return Me.myStorage
			End Get
			Set(ByVal Value As CStorage)
				Me.myStorage = Value
			End Set
		End Property

		Private myHardDiskList As New CHardDiskList
		Public Property HardDiskList() As CHardDiskList
			Get
				Return Me.myHardDiskList
			End Get
			Set(ByVal Value As CHardDiskList)
				Me.myHardDiskList = Value
			End Set
		End Property

		Public Sub New()
			MyBase.New()
		End Sub

		Public Function Copy() As CStorageInf
			Dim objInfo As CStorageInf = New CStorageInf()
			With objInfo
				.Storage = Me.Storage.Copy
				.HardDiskList = Me.HardDiskList.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Expects a non-Nothing argument, since its members are read inside the With block without
		''' a check, unlike CRamList.Equals.
		''' </summary>
		Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
			With objInfo
				If Me.Storage.Equals(.Storage) = False Then
					Return False
				End If
				If Me.HardDiskList.Equals(.HardDiskList) = False Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class

	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Storage")>
	Public Class CStorage
		Private myRamList As New CRamList
		Public Property RamList() As CRamList
			Get
				Return Me.myRamList
			End Get
			Set(ByVal Value As CRamList)
				Me.myRamList = Value
			End Set
		End Property
		Public Function Copy() As CStorage
			Dim objInfo As CStorage = New CStorage()
			With objInfo
				.RamList = Me.RamList.Copy
			End With
			Return objInfo
		End Function
		Public Function Equals(ByVal objInfo As CStorage) As Boolean
			With objInfo
				If Me.RamList.Equals(.RamList) = False Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class


	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Storage")>
	Public Class CRamList
		Inherits CollectionBase
		Default Public Property Item(ByVal index As Integer) As CRam
			Get
				Return CType(List(index), CRam)
			End Get
			Set(ByVal value As CRam)
				List(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As CRam) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CRam) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CRam)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CRam) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' Copies element by element in the same order, so the result compares equal to this list
		''' position by position.
		''' </summary>
		Public Function Copy() As CRamList
			Dim objInfoList As CRamList = New CRamList()
			Dim i As Integer
			For i = 0 To Me.Count - 1 Step 1
				objInfoList.Add(Me(i).Copy())
			Next
			Return objInfoList
		End Function

		''' <summary>
		''' Order matters: lists holding the same two entries as a,b and b,a differ at index 0 and
		''' return False. Each pair is judged by the argument's element's own Equals.
		''' </summary>
		Public Function Equals(ByVal objInfo As CRamList) As Boolean
			Dim i As Integer
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If
			For i = 0 To Me.Count - 1 Step 1
				If objInfo(i).Equals(Me.Item(i)) = False Then
					Return False
				End If
			Next
			Return True
		End Function
	End Class
End Namespace
