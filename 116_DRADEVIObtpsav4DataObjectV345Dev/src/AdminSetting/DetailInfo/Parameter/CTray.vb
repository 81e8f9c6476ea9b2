Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
	''' <summary>
	''' Trayクラス
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(TypeName:="Tray")> _
	Public Class CTray
	
		''' <summary> FixedTrayタイプ</summary>
		Public Const TrayType_FixedTray As String = "FixedTray"
		''' <summary> UniversalTrayタイプ</summary>
		Public Const TrayType_UniversalTray As String = "UniversalTray"
		''' <summary> Lctタイプ</summary>
		Public Const TrayType_Lct As String = "Lct"
		''' <summary> Lccタイプ</summary>
		Public Const TrayType_Lcc As String = "Lcc"
		''' <summary> MultiManualタイプ</summary>
		Public Const TrayType_MultiManual As String = "MultiManual"
		
		''' <summary>
		''' Values are stored as given, and no setter limits Type to the TrayType_ constants. Every
		''' string starts as "" so Copy and Equals work on a fresh instance. Property names are the
		''' XML element names, so renaming one changes the serialized form.
		''' </summary>
		Private myTrayID As String = ""
		''' <summary>
		''' ID
		''' </summary>
		Public Property TrayID() As String
			Get
				Return myTrayID
			End Get
			Set(Value As String)
				myTrayID = value
			End Set
		End Property
		
		Private myType As String = ""
		''' <summary>
		''' トレイタイプ
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(Value As String)
				myType = value
			End Set
		End Property
		
		Private myName As String = ""
		''' <summary>
		''' トレイ名
		''' </summary>
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(Value As String)
				myName = value
			End Set
		End Property
		
		''' <summary>
		''' Created up front because Copy and Equals call into it without a check. Setting it to
		''' Nothing makes both throw NullReferenceException.
		''' </summary>
		Private myPaperSize As New CTrayUnitPaperSize()
		''' <summary>
		''' PaperSize
		''' </summary>
		Public Property PaperSize() As CTrayUnitPaperSize
			Get
				Return myPaperSize
			End Get
			Set(Value As CTrayUnitPaperSize)
				myPaperSize = value
			End Set
		End Property
		
		Private myWide As String = ""
		''' <summary>
		''' WideCategory
		''' </summary>
		Public Property Wide() As String
			Get
				Return myWide
			End Get
			Set(Value As String)
				myWide = value
			End Set
		End Property
				
		Private myMediaType As String = ""
		''' <summary>
		''' MediaType
		''' </summary>
		Public Property MediaType() As String
			Get
				Return myMediaType
			End Get
			Set(Value As String)
				myMediaType = value
			End Set
		End Property
				
		''' <summary>
		''' Like PaperSize, Copy and Equals use it unchecked, so it must not be set to Nothing.
		''' </summary>
		Private myCurrentLevel As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonPaperCurrentLevel()
		''' <summary>
		''' 残量
		''' </summary>
		Public Property CurrentLevel() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonPaperCurrentLevel
			Get
				Return myCurrentLevel
			End Get
			Set(Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonPaperCurrentLevel)
				myCurrentLevel = value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクト
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' XmlSerializer needs this public parameterless constructor. Field defaults come from
			' their declarations.
			Return
		End Sub
		
		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CTray
			Dim myCopy As New CTray()
			With myCopy
				.TrayID = Me.TrayID
				.Type = Me.Type
				.Name = Me.Name
				' Nested objects go through their own Copy, so the result does not hold this
				' tray's PaperSize. Strings can be shared because they are immutable.
				.PaperSize = Me.PaperSize.Copy()
				.Wide = Me.Wide
				.MediaType = Me.MediaType
				.CurrentLevel = Me.CurrentLevel.Copy()
			End With
			Return myCopy
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
			' objInfo must not be Nothing, and neither may any of its string or nested members,
			' since each is read without a check. Strings compare ordinally and case-sensitively,
			' so "Lct" and "LCT" differ.
			With objInfo
				If Not Me.TrayID.Equals(.TrayID) Then
					Return False
				End If
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.Name.Equals(.Name) Then
					Return False
				End If
				' Resolves to CTrayUnitPaperSize.Equals, the value comparison below, not to
				' reference equality.
				If Not Me.PaperSize.Equals(.PaperSize) Then
					Return False
				End If
				If Not Me.Wide.Equals(.Wide) Then
					Return False
				End If
				If Not Me.MediaType.Equals(.MediaType) Then
					Return False
				End If
				If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
	
	''' <summary>
	''' Trayコレクション
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="TrayList")> _
	Public Class CTrayCollection
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' コレクションプロパティ
		''' </summary>
		''' <param name="index">要素番号</param>
		''' <value>instance value.</value>
		''' <returns>Value of instance.</returns>
		''' <remarks></remarks>
		Default Public Property Item(ByVal index As Integer) As CTray
			Get
				' Index must be 0 to Count-1, otherwise ArgumentOutOfRangeException.
				' CollectionBase throws ArgumentNullException when Nothing is added, inserted or
				' assigned.
				Return(List.Item(index))
			End Get
			Set(ByVal Value As CTray)
				List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' 要素追加
		''' </summary>
		''' <param name="value">追加する要素の値</param>
		''' <returns>元コレクション番号</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CTray) As Integer
			' Add an item to the current collection
			Return(List.Add(value))
		End Function

		''' <summary>
		''' インデックス取得
		''' </summary>
		''' <param name="value">取得する要素の値</param>
		''' <returns>元コレクション番号</returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CTray) As Integer
			' Find and return the location of the supplied item
			Return(List.IndexOf(value))
		End Function

		''' <summary>
		''' 要素挿入
		''' </summary>
		''' <param name="index">コレクション番号</param>
		''' <param name="value">挿入する値</param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
			'Insert an item into the collection at postion index
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' 要素削除
		''' </summary>
		''' <param name="value">指定した値の要素を削除</param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CTray)
			' Remove an item from the collection
			List.Remove(value)
		End Sub

		''' <summary>
		''' 要素存在確認
		''' </summary>
		''' <param name="value">要素の値</param>
		''' <returns>True:有り、False:無し</returns>
		''' <remarks></remarks>
		Public Function [Contains](ByVal value As CTray) As Boolean
			' Contains, IndexOf and Remove go through Object.Equals, which CTray does not
			' override, so they find the same instance only, not an equal copy. Remove throws
			' ArgumentException when nothing matches.
			Return(List.Contains(value))
		End Function

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CTrayCollection
			Dim myCopy As New CTrayCollection()
			Dim i As Integer

			For i = 0 To Me.Count - 1
				' Each tray is copied as well, so editing a tray in the copy leaves this
				' collection's trays untouched.
				myCopy.Add(Me.Item(i).Copy())
			Next

			Return myCopy

		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
			Dim i As Integer

			' Returns False for Nothing. A call through Object.Equals compares references instead.
			If objInfo Is Nothing Then
				Return False
			End If

			' Order matters, so the same trays in a different order compare unequal. Elements
			' compare by value through CTray.Equals.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class
	
	''' <summary>
	''' 用紙サイズクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PaperSize")> _
	Public Class CTrayUnitPaperSize
		
		''' <summary>
		''' Property names are the XML element names, so renaming SizeCode, Dimension or
		''' FeedDirection changes the serialized form.
		''' </summary>
		Private mySizeCode As String = ""
		''' <summary>
		''' SizeCode
		''' </summary>
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(Value As String)
				mySizeCode = value
			End Set
		End Property

		''' <summary>
		''' Must stay non-Nothing because Copy and Equals call into it unchecked.
		''' </summary>
		Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonDimension()
		''' <summary>
		''' Dimension
		''' </summary>
		Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonDimension
			Get
				Return myDimension
			End Get
			Set(Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonDimension)
				myDimension = value
			End Set
		End Property
		
		Private myFeedDirection As String = ""
		''' <summary>
		''' FeedDirection
		''' </summary>
		Public Property FeedDirection() As String
			Get
				Return myFeedDirection
			End Get
			Set(Value As String)
				myFeedDirection = value
			End Set
		End Property
		
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' XmlSerializer needs this public parameterless constructor.
			Return
		End Sub
		
		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns>コピーインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CTrayUnitPaperSize
			Dim myCopy As New CTrayUnitPaperSize()
			With myCopy
				.SizeCode = Me.SizeCode
				' Dimension goes through its own Copy rather than sharing the reference.
				.Dimension = Me.Dimension.Copy()
				.FeedDirection = Me.FeedDirection
			End With
			Return myCopy
		End Function
		
		''' <summary>
		'''  インスタンスの値比較
		''' </summary>
		''' <param name="objInfo">比較対象インスタンス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
			' objInfo and its members must not be Nothing. SizeCode and FeedDirection compare
			' ordinally and case-sensitively.
			With objInfo
				If Not Me.SizeCode.Equals(.SizeCode) Then
					Return False
				End If
				If Not Me.Dimension.Equals(.Dimension) Then
					Return False
				End If
				If Not Me.FeedDirection.Equals(.FeedDirection) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
