' Defines four XML-serializable version records in the DataObjectV42.Device.Version XML namespace.
' CMibVersionInf groups a version, an implement version and a support-version list from Common.
' COpenAPIVersionInf wraps a COpenAPISupportVersionList, whose entries each pair an implement
' version with a protocol version. Each class's Copy rebuilds the object from the Copy of every
' member. Each Equals overload compares members in declaration order and stops at the first
' mismatch.
Option Strict On
Option Explicit On

Namespace Version
	''' <summary>
	''' CMIBobject
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Version")> _
	Public Class CMibVersionInf
		''' <summary>
		''' The three members are created at declaration, so a new instance already has objects that
		''' Copy and Equals can call into directly.
		''' </summary>
		Private myVersion As New Common.CCommonVersion
		Private myImplementVersion As New Common.CCommonImplementVersion
		Private mySupportVersion As New Common.CCommonSupportVersionList

		'--------------------------------------------------------------
		' プロパティ
		'--------------------------------------------------------------
		Public Property Version() As Common.CCommonVersion
			Get
				Return myVersion
			End Get

			Set(ByVal value As Common.CCommonVersion)
				' The setter stores the given reference as is, so the caller and this object share
				' one version object afterward.
				myVersion = value
			End Set
		End Property

		Public Property ImplementVersion() As Common.CCommonImplementVersion
			Get
				Return myImplementVersion
			End Get

			Set(ByVal value As Common.CCommonImplementVersion)
				myImplementVersion = value
			End Set
		End Property

		Public Property SupportVersion() As Common.CCommonSupportVersionList
			Get
				Return mySupportVersion
			End Get
			Set(ByVal Value As Common.CCommonSupportVersionList)
				mySupportVersion = Value
			End Set
		End Property

		Public Function Copy() As CMibVersionInf
			Dim newObject As New CMibVersionInf
			With newObject
				' Every member is duplicated through its own Copy, so the result shares no member
				' objects with the source.
				.Version = Version.Copy
				.ImplementVersion = ImplementVersion.Copy
				.SupportVersion = SupportVersion.Copy
			End With
			Return newObject
		End Function

		Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
			With objInfo
				' The ElseIf chain returns False at the first differing member and True only when
				' all three match. objInfo must be non-Nothing because With dereferences it.
				If Not Version.Equals(.Version) Then
					Return False
				ElseIf Not ImplementVersion.Equals(.ImplementVersion) Then
					Return False
				ElseIf Not SupportVersion.Equals(.SupportVersion) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

	''' <summary>
	''' COpenAPISupport
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Version")> _
	Public Class COpenAPISupportVersion
		''' <summary>
		''' Both members are created at declaration, so Copy and Equals can call into them on a new
		''' instance.
		''' </summary>
		Private myImplementVersion As New Common.CCommonImplementVersion
		Private myProtocolVersion As New Common.CCommonVersion


		'--------------------------------------------------------------
		' プロパティ
		'--------------------------------------------------------------
		Public Property ImplementVersion() As Common.CCommonImplementVersion
			Get
				Return myImplementVersion
			End Get

			Set(ByVal value As Common.CCommonImplementVersion)
				myImplementVersion = value
			End Set
		End Property

		Public Property ProtocolVersion() As Common.CCommonVersion
			Get
				Return myProtocolVersion
			End Get

			Set(ByVal value As Common.CCommonVersion)
				myProtocolVersion = value
			End Set
		End Property

		Public Function Copy() As COpenAPISupportVersion
			Dim newObject As New COpenAPISupportVersion
			With newObject
				' Each version is duplicated through its own Copy, so the result shares no member
				' objects with the source.
				.ImplementVersion = ImplementVersion.Copy
				.ProtocolVersion = ProtocolVersion.Copy
			End With
			Return newObject
		End Function

		Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
			With objInfo
				' Compares the implement version first and the protocol version second. objInfo
				' must be non-Nothing.
				If Not ImplementVersion.Equals(.ImplementVersion) Then
					Return False
				ElseIf Not ProtocolVersion.Equals(.ProtocolVersion) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

	''' <summary>
	''' COpenAPISupportList
	''' </summary>
	''' <remarks>
	'''  COpenAPISupportの複数持ち
	''' </remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Version")> _
	Public Class COpenAPISupportVersionList
		Inherits CollectionBase

		'-----------------------------------------------------------------------
		'
		' 関数名    : Item
		' 機能概要  : COpenAPISupportVersionのインデックサ
		'
		' 返値　    : COpenAPISupportVersion   :取得/設定するインデックスで指定されたObject
		'
		' 備考      : カスタムメソッドです。
		'
		'-----------------------------------------------------------------------
		Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
			Get
				' CType converts the Object held by CollectionBase's List. An index outside 0 to
				' Count-1 throws ArgumentOutOfRangeException.
				Return CType(List.Item(index), COpenAPISupportVersion)
			End Get
			Set(ByVal value As COpenAPISupportVersion)
				List.Item(index) = value
			End Set
		End Property

		'-----------------------------------------------------------------------
		'
		' 関数名    : Add
		' 機能概要  : Item追加
		'
		' 返値　	: Integer:追加したIndex
		'
		' 備考      : カスタムメソッドです。
		'-----------------------------------------------------------------------
		Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
			' Returns the position of the new entry, which equals Count before the call.
			Return (List.Add(value))
		End Function


		'-----------------------------------------------------------------------
		'
		' 関数名    : IndexOf
		' 機能概要  : 指定オブジェクト格納先Index取得
		'
		' 返値　	: Integer:指定オブジェクト格納先Index
		' 機能説明　: (value, Integer)
		'
		' 備考      : カスタムメソッドです。
		'-----------------------------------------------------------------------
		Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
			' Returns -1 when no stored entry matches.
			Return (List.IndexOf(value))
		End Function


		'-----------------------------------------------------------------------
		'
		' 関数名    : Insert
		' 機能概要  : オブジェクト挿入
		'
		' 返値　	: Void
		' 機能説明　: (Integer, value)
		'
		' 備考      : カスタムメソッドです。
		'-----------------------------------------------------------------------
		Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
			List.Insert(index, value)
		End Sub


		'-----------------------------------------------------------------------
		'
		' 関数名    : Remove
		' 機能概要  : 指定オブジェクト削除
		'
		' 備考      : カスタムメソッドです。
		'
		'-----------------------------------------------------------------------
		Public Sub Remove(ByVal value As COpenAPISupportVersion)
			' CollectionBase removes only the first match and raises an ArgumentException when the
			' value is absent.
			List.Remove(value)
		End Sub

		'-----------------------------------------------------------------------
		'
		' 関数名    : Contains
		' 機能概要  : 指定格納オブジェクトの存在確認
		'
		' 備考      : カスタムメソッドです。
		'
		'-----------------------------------------------------------------------
		Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
			Return List.Contains(value)
		End Function

		'
		' newオブジェクトの生成
		'
		Public Function Copy() As COpenAPISupportVersionList
			Dim newObject As New COpenAPISupportVersionList
			Dim i As Integer
			' Entries are copied one by one in order through their own Copy, so the new list holds
			' no shared entries.
			For i = 0 To Count - 1
				newObject.Add(Item(i).Copy)
			Next
			Return newObject
		End Function

		'-----------------------------------------------------------------------
		' 比較関数
		'-----------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
			' Nothing or a different count returns False before any entry is examined. For
			' example, two entries against three returns False at once.
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Count Then Return False
			For i As Integer = 0 To Count - 1 Step 1
				' Entries are compared pairwise by position, so the same versions in another order
				' compare unequal.
				If Not objInfo.Item(i).Equals(Item(i)) Then Return False
			Next i
			Return True
		End Function

	End Class

	''' <summary>
	''' COpenAPIVersion
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Version")> _
	Public Class COpenAPIVersionInf
		''' <summary>
		''' Created at declaration, so a new instance starts with an empty list rather than Nothing.
		''' </summary>
		Private mySupportVersion As New COpenAPISupportVersionList

		'--------------------------------------------------------------
		' プロパティ
		'--------------------------------------------------------------
		Public Property SupportVersion() As COpenAPISupportVersionList
			Get
				Return mySupportVersion
			End Get

			Set(ByVal value As COpenAPISupportVersionList)
				mySupportVersion = value
			End Set
		End Property

		Public Function Copy() As COpenAPIVersionInf
			Dim newObject As New COpenAPIVersionInf
			With newObject
				' The whole list is deep-copied through COpenAPISupportVersionList.Copy.
				.SupportVersion = SupportVersion.Copy
			End With
			Return newObject
		End Function

		Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
			With objInfo
				' Delegates to the list's positional comparison, which returns False when the
				' other list is Nothing.
				If Not SupportVersion.Equals(.SupportVersion) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class



End Namespace
