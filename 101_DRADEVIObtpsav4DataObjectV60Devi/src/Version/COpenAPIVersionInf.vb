' Models the OpenAPI versions a device supports as a chain of three types. COpenAPISupportVersion
' pairs an implementation version with a protocol version. COpenAPISupportVersionList is a typed
' CollectionBase of those pairs, and COpenAPIVersionInf wraps one list. Copy builds new objects at
' every level, and Equals compares at every level. The list comparison checks the count first and
' then compares elements by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace Version
	
	''' <summary>
	''' OpenAPI対応バージョンリスト
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Version")> _
	Public Class COpenAPISupportVersion
		''' <summary>
		''' 実装バージョン
		''' </summary>
		Private myImplementVersion As CCommonImplementVersion
		''' <summary>
		''' 実装バージョン
		''' </summary>
		Public Property ImplementVersion() As CCommonImplementVersion
			Get
				Return myImplementVersion
			End Get
			Set(ByVal value As CCommonImplementVersion)
				myImplementVersion = value
			End Set
		End Property
		
		''' <summary>
		''' プロトコルバージョン
		''' </summary>
		Private myProtocolVersion As CCommonVersion
		''' <summary>
		''' プロトコルバージョン
		''' </summary>
		Public Property ProtocolVersion() As CCommonVersion
			Get
				Return myProtocolVersion
			End Get
			Set(ByVal value As CCommonVersion)
				myProtocolVersion = value
			End Set
		End Property
		
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Both parts are created here so that Copy and Equals can call into them on a freshly
			' built object.
			Me.myImplementVersion = New CCommonImplementVersion
			Me.myProtocolVersion = New CCommonVersion
		End Sub
		
		''' <summary>
		''' 内容を複製したオブジェクトを返す
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		Public Function Copy() As COpenAPISupportVersion
			Dim objInfo As New COpenAPISupportVersion
			With objInfo
				' Copy relies on both parts being non-Nothing, because it calls Copy on each one.
				.ImplementVersion = Me.ImplementVersion.Copy
				.ProtocolVersion = Me.ProtocolVersion.Copy
			End With
			Return objInfo
		End Function
		
		''' <summary>
		''' 設定値を比較する
		''' </summary>
		''' <param name="objInfo">比較するデータ</param>
		''' <returns>True:同じ内容 False:異なる内容</returns>
		Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
			With objInfo
				' The two parts are compared in order, and the first difference returns False
				' without checking the second.
				If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
				If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then Return False
			End With
			Return True
		End Function
		
	End Class
	
	''' <summary>
	''' OpenAPI対応バージョンリストリスト
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Version")> _
	Public Class COpenAPISupportVersionList
		Inherits System.Collections.CollectionBase
		
		''' <summary>
		''' インデクサ
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
			Get
				' An index outside 0 to Count-1 throws an ArgumentOutOfRangeException from the
				' underlying list.
				Return CType(Me.List(index), COpenAPISupportVersion)
			End Get
			Set(ByVal value As COpenAPISupportVersion)
				Me.List(index) = value
			End Set
		End Property
		
		''' <summary>
		''' 追加
		''' </summary>
		Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
			' Returns the position at which the item was stored, which is Count-1 after the add.
			Return Me.List.Add(value)
		End Function
		
		''' <summary>
		''' インデックス
		''' </summary>
		Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
			' The lookup uses Object.Equals, meaning reference identity, rather than the typed
			' Equals of COpenAPISupportVersion. A copy with equal contents is therefore not found;
			' the same holds for Contains and Remove.
			Return Me.List.IndexOf(value)
		End Function
		
		''' <summary>
		''' 挿入
		''' </summary>
		Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
			Me.List.Insert(index, value)
		End Sub
		
		''' <summary>
		''' 削除
		''' </summary>
		Public Sub Remove(ByVal value As COpenAPISupportVersion)
			' CollectionBase throws an ArgumentException when the item is not in the list.
			Me.List.Remove(value)
		End Sub
		
		Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
			Return Me.List.Contains(value)
		End Function
		
		''' <summary>
		''' コピーする
		''' </summary>
		''' <returns>コピーしたオブジェクト</returns>
		Public Function Copy() As COpenAPISupportVersionList
			Dim objInfo As New COpenAPISupportVersionList
			For i As Integer = 0 To Count - 1
				' Each element is cloned through its own Copy, so the new list holds new objects
				' in the same order.
				objInfo.Add(Me.Item(i).Copy)
			Next
			Return objInfo
		End Function
		
		''' <summary>
		''' 設定値を比較する
		''' </summary>
		''' <param name="objInfo">比較するデータ</param>
		''' <returns>True:同じ内容 False:異なる内容</returns>
		Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
			' A Nothing argument is treated as unequal instead of throwing.
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False
			
			For i As Integer = 0 To Me.Count - 1
				' Elements are matched by position, so [A, B] compared with [B, A] returns False
				' even though both lists hold the same items.
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
			Next
			
			Return True
		End Function
		
	End Class
	
	
	''' <summary>
	''' OpenAPI対応バージョン情報クラス
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Version")> _
	Public Class COpenAPIVersionInf
		''' <summary>
		''' OpenAPI対応バージョンリスト
		''' </summary>
		Private mySupportVersion As COpenAPISupportVersionList
		''' <summary>
		''' OpenAPI対応バージョンリスト
		''' </summary>
		Public Property SupportVersion() As COpenAPISupportVersionList
			Get
				Return mySupportVersion
			End Get
			Set(ByVal value As COpenAPISupportVersionList)
				mySupportVersion = value
			End Set
		End Property
		
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Starts with an empty list, so SupportVersion is non-Nothing until a caller sets it.
			Me.mySupportVersion = New COpenAPISupportVersionList
		End Sub
		
		''' <summary>
		''' 内容を複製したオブジェクトを返す
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		Public Function Copy() As COpenAPIVersionInf
			Dim objInfo As New COpenAPIVersionInf
			With objInfo
				' The copy has its own list, so adding to one list does not change the other.
				.SupportVersion = Me.SupportVersion.Copy
			End With
			Return objInfo
		End Function
		
		''' <summary>
		''' 設定値を比較する
		''' </summary>
		''' <param name="objInfo">比較するデータ</param>
		''' <returns>True:同じ内容 False:異なる内容</returns>
		Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
			With objInfo
				' objInfo must not be Nothing; list equality is handed to
				' COpenAPISupportVersionList.Equals.
				If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
			End With
			Return True
		End Function
		
	End Class
	
End Namespace
