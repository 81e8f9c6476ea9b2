Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter
	
	''' <summary>
	''' Ordered list of trays, serialized as "TrayList". Indexing, copying and equality all follow
	''' insertion order.
	''' </summary>
	<XmlType(TypeName:="TrayList")>  _
	Public Class CTrayCollection
		Inherits Collections.CollectionBase
		
		#Region "=== Constructors ==="
		Public Sub New()
			MyBase.New()
		End Sub
		#End Region
		
		#Region "=== Property ==="
		''' <summary>
		''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CTray
			Get
				Return CType(List(index), CTray)
			End Get
			Set
				List(index) = value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		
		''' <summary>
		''' Adds an object to the end of the CTrayCollection.
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks>
		''' Adds an object to the end of the CTrayCollection.
		''' </remarks>
		Public Function Add(ByVal value As CTray) As Integer
			Return List.Add(value)
		End Function
		
		''' <summary>
		''' Returns the zero-based index of the first occurence of a value in the CTrayCollection.
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks>
		''' Searches for the specified object and returns the zero-based index of the first 
		''' occurence within the entire CTrayCollection.
		''' </remarks>
		Public Function IndexOf(ByVal value As CTray) As Integer
			' IndexOf, Contains and Remove match by reference, because the typed Equals on CTray
			' does not override Object.Equals.
			Return List.IndexOf(value)
		End Function
		
		''' <summary>
		''' Inserts an element into the CTrayCollection at the specified index.
		''' </summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		''' <remarks>
		''' Inserts an element into the CTrayCollection at the specified index.
		''' </remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
			List.Insert(index, value)
		End Sub
		
		''' <summary>
		''' Removes the first occurence of a specific object from the CTrayCollection.
		''' </summary>
		''' <param name="value"></param>
		''' <remarks>
		''' Removes the first occurence of a specific object from the CTrayCollection.
		''' </remarks>
		Public Sub Remove(ByVal value As CTray)
			List.Remove(value)
		End Sub
		
		''' <summary>
		''' Determines whether a specified value is in the CTrayCollection.
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks>
		''' Determines whether a specified object is in the CTrayCollection.
		''' </remarks>
		Public Function Contains(ByVal value As CTray) As Boolean
			Return List.Contains(value)
		End Function
		
		''' <summary>
		''' Deep copy: each tray is copied through CTray.Copy, so a Nothing entry throws.
		''' </summary>
		Public Function Copy() As CTrayCollection
			Dim temp As CTrayCollection = New CTrayCollection
			Dim i As Integer
			
			For i = 0 To Count -1
				temp.Add(Item(i).Copy)
			Next
			
			Copy = temp
		End Function
		
		''' <summary>
		''' A Nothing argument gives False rather than throwing. Trays are compared pairwise by
		''' position, so the same trays in a different order are unequal.
		''' </summary>
		Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			
			If objInfo.Count <> Count Then
				Return False
			End If
			
			Dim i As Integer
			
			For i = 0 To Count - 1
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next
			
			Return True
		End Function
		#End Region
		
	End Class
	
	''' <summary>
	''' One paper tray. Type is free text: the TrayType_ constants are the spellings defined here,
	''' but nothing in this class checks against them.
	''' </summary>
	<XmlType(TypeName:="Tray")>  _
	Public Class CTray
		
		#Region "=== Constants ==="
		Public Const TrayType_FixedTray As String = "FixedTray"
		Public Const TrayType_UniversalTray As String = "UniversalTray"
		Public Const TrayType_Lct As String = "Lct"
		Public Const TrayType_Lcc As String = "Lcc"
		Public Const TrayType_MultiManual As String = "MultiManual"
		#End Region
		
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property TrayID() As String
			Get
				Return myTrayID
			End Get
			Set
				myTrayID = Value
			End Set
		End Property
		
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set
				myType = Value
			End Set
		End Property
		
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set
				myName = Value
			End Set
		End Property
		
		Public Property PaperSize() As CTrayUnitPaperSize
			Get
				Return myPaperSize
			End Get
			Set
				myPaperSize = Value
			End Set
		End Property
		
		Public Property Wide() As String
			Get
				Return myWide
			End Get
			Set
				myWide = Value
			End Set
		End Property
		
		Public Property MediaType() As String
			Get
				Return myMediaType
			End Get
			Set
				myMediaType = Value
			End Set
		End Property
		
		Public Property CurrentLevel() As Device.Common.CCommonPaperCurrentLevel
			Get
				Return myCurrentLevel
			End Get
			Set
				myCurrentLevel = Value
			End Set
		End Property
		
		Public Property CustomPaperData() As CCustomPaperData
			Get
				Return myCustomPaperData
			End Get
			Set
				myCustomPaperData = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		''' <summary>
		''' Nested objects are copied through their own Copy methods, so PaperSize, CurrentLevel and
		''' CustomPaperData must not be Nothing.
		''' </summary>
		Public Function Copy() As CTray
			
			Dim temp As New CTray
			
			With temp
				.TrayID = TrayID
				.Type = Type
				.Name = Name
				.PaperSize = PaperSize.Copy
				.Wide = Wide
				.MediaType = MediaType
				.CurrentLevel = CurrentLevel.Copy
				.CustomPaperData = CustomPaperData.Copy
			End With
			
			Return temp
		End Function
		
		''' <summary>
		''' Neither the argument nor any field on this side may be Nothing. Checks stop at the first
		''' difference.
		''' </summary>
		Public Function Equals(ByVal objInfo As CTray) As Boolean
			With objInfo
				If Not TrayID.Equals(.TrayID) Then
					Return False
				End If
				
				If Not Type.Equals(.Type) Then
					Return False
				End If
				
				If Not Name.Equals(.Name) Then
					Return False
				End If
				
				If Not PaperSize.Equals(.PaperSize) Then
					Return False
				End If
				
				If Not Wide.Equals(.Wide) Then
					Return False
				End If
				
				If Not MediaType.Equals(.MediaType) Then
					Return False
				End If
				
				If Not CurrentLevel.Equals(.CurrentLevel) Then
					Return False
				End If
				
				If Not CustomPaperData.Equals(.CustomPaperData) Then
					Return False
				End If
				
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		''' <summary>
		''' Fields start as empty strings and new objects so that Copy and Equals can dereference
		''' them without null checks.
		''' </summary>
		Private myTrayID As String = ""
		Private myType As String = ""
		Private myName As String = ""
		Private myPaperSize As CTrayUnitPaperSize = New CTrayUnitPaperSize
		Private myWide As String = ""
		Private myMediaType As String = ""
		Private myCurrentLevel As Device.Common.CCommonPaperCurrentLevel = New Device.Common.CCommonPaperCurrentLevel
		Private myCustomPaperData As CCustomPaperData = New CCustomPaperData
		#End Region
		
	End Class
	
	''' <summary>
	''' Paper size loaded in a tray. Dimension is copied and compared through its own Copy and
	''' Equals.
	''' </summary>
	<XmlType(TypeName:="PaperSize")>  _
	Public Class CTrayUnitPaperSize
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set
				mySizeCode = Value
			End Set
		End Property
		
		Public Property Dimension() As Device.Common.CCommonDimension
			Get
				Return myDimension
			End Get
			Set
				myDimension = Value
			End Set
		End Property
		
		Public Property FeedDirection() As String
			Get
				Return myFeedDirection
			End Get
			Set
				myFeedDirection = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CTrayUnitPaperSize
			
			Dim temp As New CTrayUnitPaperSize
			
			With temp
				' Strings are immutable, so sharing the reference is enough here. Only Dimension
				' needs its own copy.
				.SizeCode = SizeCode
				.Dimension = Dimension.Copy
				.FeedDirection = FeedDirection
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
			With objInfo
				If Not SizeCode.Equals(.SizeCode) Then
					Return False
				End If
				
				If Not Dimension.Equals(.Dimension) Then
					Return False
				End If
				
				If Not FeedDirection.Equals(.FeedDirection) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private mySizeCode As String = ""
		Private myDimension As Device.Common.CCommonDimension = New Device.Common.CCommonDimension
		Private myFeedDirection As String = ""
		#End Region
		
	End Class
	
End Namespace
