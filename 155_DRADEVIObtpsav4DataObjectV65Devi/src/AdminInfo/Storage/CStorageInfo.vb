Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo

Namespace AdminInfo.Storage
	''' <summary>The data object for Storage.</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Storage")> _
	Public Class CStorage

#Region "Constructor"

		''' <summary>Constructor</summary>
		Public Sub New()
			Me.myRamList = New CRamList()
		End Sub

#End Region

#Region "Public Copy method"

		''' <summary> Copy from own(parent) class into target class. </summary>
		''' <returns> Object of target class</returns>
		''' <remarks></remarks>
		Public Function Copy() As CStorage

			' The constructor already creates an empty CRamList, and the next line replaces it
			' with a copy, so the result never shares this instance's list object.
			Dim objDestination As New CStorage
			With objDestination
				' If RamList has been set to Nothing, this call throws.
				.RamList = Me.RamList.Copy()
			End With
			Copy = objDestination

		End Function

#End Region

#Region "Public Equals method"

		''' <summary> Compare with other object. </summary>
		''' <param name="objInfo"></param>
		''' <returns>True : objInfo is same value with this instance.</returns>
		''' <remarks>True : objInfo is same value with this instance.</remarks>
		Public Shadows Function Equals(ByVal objInfo As DataObjectV65.Device.AdminInfo.Storage.CStorage) As Boolean

			' Shadows hides Object.Equals by name. Only callers that hold a CStorage reference
			' reach this value comparison; through an Object reference, reference equality runs
			' instead.
			Dim objDestination As DataObjectV65.Device.AdminInfo.Storage.CStorage = objInfo

			Equals = False

			' A null objInfo throws here instead of returning False.
			With objDestination

				'RamList
				If Me.RamList.Equals(.RamList) = False Then Exit Function

			End With

			Equals = True

		End Function

#End Region

#Region "Public Property"

		Public Property RamList() As CRamList
			Get
				Return myRamList
			End Get
			Set(ByVal value As CRamList)
				myRamList = value
			End Set
		End Property

#End Region

#Region "Private variable"
		''' <summary>RAM/ROM when reading information from device admin.</summary>
		Private myRamList As CRamList

#End Region


	End Class

	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Storage")> _
	Public Class CRamList : Inherits System.Collections.CollectionBase

		''' <summary>
		''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
		''' </summary>
		Default Public Property Item(ByVal index As Int32) As CRam
			Get
				Return CType(List(index), CRam)
			End Get
			Set(ByVal Value As CRam)
				List.Item(index) = Value
			End Set
		End Property
		''' <summary>
		''' CollectionBase validation rejects Nothing with ArgumentNullException, here and in Insert
		''' and the Item setter. Duplicates are kept, and the return value is the new item's index.
		''' </summary>
		Public Overloads Function Add(ByVal value As CRam) As Int32
			Return(List.Add(value))
		End Function
		''' <summary>
		''' Matching uses the Equals that CRam inherits or overrides from Object, never a Shadows
		''' overload.
		''' </summary>
		Public Overloads Function IndexOf(ByVal value As CRam) As Int32
			Return(List.IndexOf(value))
		End Function
		Public Overloads Sub Insert(ByVal index As Int32, ByVal value As CRam)
			List.Insert(index, value)
		End Sub
		''' <summary>
		''' CollectionBase throws ArgumentException when the value is not in the list.
		''' </summary>
		Public Overloads Sub Remove(ByVal value As CRam)
			List.Remove(value)
		End Sub
		Public Overloads Function Contains(ByVal value As CRam) As Boolean
			Return(List.Contains(value))
		End Function

#Region "Copy"
		''' <summary>
		''' This method is copies CRamList value to another object
		''' </summary>
		Public Function Copy() As CRamList

			Dim objResult As New CRamList
			Dim intIndex As Integer
			' Items keep their order, and an empty list gives an empty copy.
			For intIndex = 0 To Me.Count - 1
				objResult.Add(Me.Item(intIndex).Copy())
			Next

			Return objResult

		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' This method is compare two object.
		''' </summary>
		''' <param name="objInfo">Compare object</param>
		Public Shadows Function Equals(ByVal objInfo As CRamList) As Boolean

			If objInfo Is Nothing Then
				Return False
			End If

			' Checking the count first keeps the indexing below within range for both lists.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			Dim intIndex As Integer = 0
			For intIndex = 0 To Me.Count - 1
				' Items are compared position by position, so the same items in a different order
				' count as unequal.
				If objInfo(intIndex).Equals(Me.Item(intIndex)) = False Then
					Return False
				End If
			Next
			Return True
		End Function
#End Region

	End Class


	''' <summary> Data object for storageinf</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Storage")> _
	Public Class CStorageInf

#Region "Declaretion"
		''' <summary> Field </summary>
		Private myStorage As DataObjectV65.Device.AdminInfo.Storage.CStorage
		''' <summary> Field </summary>
		Private myHardDiskList As DataObjectV65.Device.AdminInfo.Storage.CHardDiskList
#End Region

#Region "Constructor"
		''' <summary> Constructor </summary>
		Public Sub New()
			' Both members start non-null so that Copy and Equals can use them without checks.
			Me.myStorage = New DataObjectV65.Device.AdminInfo.Storage.CStorage
			Me.myHardDiskList = New DataObjectV65.Device.AdminInfo.Storage.CHardDiskList
		End Sub

#End Region

#Region "Public Method"

		''' <summary> copy instance to destination instance </summary>
		Public Function Copy() As CStorageInf

			Dim result As New CStorageInf
			With result
				.Storage = Me.Storage.Copy()
				.HardDiskList = Me.HardDiskList.Copy()
			End With
			Copy = result

		End Function

		''' <summary> value compare </summary>
		Public Shadows Function Equals(ByVal objInfo As CStorageInf) As Boolean

			Equals = False
			' A null objInfo throws here instead of returning False.
			With objInfo

				If Not Me.Storage.Equals(.Storage) Then Exit Function
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Exit Function

            End With

            Equals = True

		End Function

#End Region

#Region "Public Properties"

		''' <summary> This is property </summary>
		Public Property Storage() As DataObjectV65.Device.AdminInfo.Storage.CStorage
			Get
				Return Me.myStorage
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminInfo.Storage.CStorage)
				Me.myStorage = value
			End Set
		End Property

		''' <summary> Hard disk list </summary>
		Public Property HardDiskList() As DataObjectV65.Device.AdminInfo.Storage.CHardDiskList
			Get
				Return myHardDiskList
			End Get
			Set(ByVal value As DataObjectV65.Device.AdminInfo.Storage.CHardDiskList)
				myHardDiskList = value
			End Set
		End Property

#End Region

	End Class


End Namespace
