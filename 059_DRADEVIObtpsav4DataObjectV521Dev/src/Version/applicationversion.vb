' Defines the version data kept in the Version namespace: MIB and OpenAPI version records, a typed
' list of OpenAPI support versions, and WSDL availability with a major/minor version, all bound to
' one XML namespace for serialization. Each class creates its nested objects in its constructor
' and copies by building a new instance that calls Copy on every nested object. Each compares
' member by member in a fixed order, returning False at the first mismatch. COpenAPIVersionInf
' wraps COpenAPISupportVersionList, whose elements are COpenAPISupportVersion records, and the
' Common version types are used only through their own Copy and Equals.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Version

	''' <summary>
	''' MIB態様バージョン情報
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Version")> _
	Public Class CMibVersionInf
		''' <summary>
		''' Created in the constructor. Copy and Equals call into all three fields without checks,
		''' so assigning Nothing to one of them on this instance makes both methods throw.
		''' </summary>
		Private myVersion As Common.CCommonVersion
		Private myImplementVersion As Common.CCommonImplementVersion  '態様実装バージョン（Undo）
        Private mySupportVersion As Common.CCommonSupportVersionList    '態様サポートバージョン（Undo）

        ''' <summary>
        ''' バージョン情報
        ''' </summary>
        Public Property Version() As Common.CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As Common.CCommonVersion)
                Me.myVersion = value
            End Set
        End Property

		''' <summary>態様実装バージョン</summary>
		Public Property ImplementVersion() As Common.CCommonImplementVersion
			Get
				Return Me.myImplementVersion
			End Get
			Set(ByVal Value As Common.CCommonImplementVersion)
				Me.myImplementVersion = value
			End Set
		End Property
        ''' <summary>
        ''' 態様サポートバージョン
        ''' </summary>
        Public Property SupportVersion() As Common.CCommonSupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal Value As Common.CCommonSupportVersionList)
                Me.mySupportVersion = value
            End Set
        End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
			'Private member の初期化はここで記述
            myVersion = New Common.CCommonVersion
            myImplementVersion = New Common.CCommonImplementVersion
            mySupportVersion = New Common.CCommonSupportVersionList
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーインスタンス</returns>
		Public Function Copy() As CMibVersionInf
			' Each nested object is replaced by the result of its own Copy instead of this
			' instance's references being assigned.
			Dim cpy As New CMibVersionInf
			With cpy
                .Version = Me.Version.Copy
				.ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
			End With

			Return cpy
		End Function

		''' <summary>
		''' 比較メソッド
		''' </summary>
		Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
			' Checks run in the order Version, ImplementVersion, SupportVersion; objInfo must not
			' be Nothing because its members are read directly.
			With objInfo

                'バージョン
                If Me.Version.Equals(.Version) <> True Then
                    Return False
                End If
				If Me.ImplementVersion.Equals(.ImplementVersion) <> True Then
					Return False
				End If
                If Me.SupportVersion.Equals(.SupportVersion) <> True Then
                    Return False
                End If
			End With
			Return True
		End Function

	End Class
	''' <summary>
	''' OpenAPI態様バージョン
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Version")> _
	Public Class COpenAPISupportVersion
		Private myImplementVersion As Common.CCommonImplementVersion
		Private myProtocolVersion As Common.CCommonVersion
		#Region "プロパティ"
		''' <summary>
		''' バージョン情報
		''' </summary>
		Public Property ImplementVersion() As Common.CCommonImplementVersion
			Get
				Return Me.myImplementVersion
			End Get
			Set(ByVal Value As Common.CCommonImplementVersion)
				Me.myImplementVersion = Value
			End Set
		End Property
		''' <summary>
		''' バージョン情報
		''' </summary>
		Public Property ProtocolVersion() As Common.CCommonVersion
			Get
				Return Me.myProtocolVersion
			End Get
			Set(ByVal Value As Common.CCommonVersion)
				Me.myProtocolVersion = Value
			End Set
		End Property
		#End Region
		#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
            myImplementVersion = New Common.CCommonImplementVersion
            myProtocolVersion = New Common.CCommonVersion
		End Sub
		#End Region
		#Region "コピーメソッド"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーインスタンス</returns>
		Public Function Copy() As COpenAPISupportVersion
			Dim l_objCOpenAPISupportVersion As New COpenAPISupportVersion
			With l_objCOpenAPISupportVersion
				.ImplementVersion = Me.ImplementVersion.Copy()
				.ProtocolVersion = Me.ProtocolVersion.Copy()
			End With
			Return l_objCOpenAPISupportVersion
		End Function
		#End Region
		#Region "比較メソッド"
		''' <summary>
		''' 比較メソッド
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
			' This typed Equals is declared Overloads and does not override Object.Equals. Value
			' comparison therefore happens only through this method, while list lookups fall back
			' to reference identity.
			With objInfo
				'実装バージョン
				If Me.ImplementVersion.Equals(.ImplementVersion) <> True Then
					Return False
				End If
				'態様で利用するプロトコル情報バージョン
				If Me.ProtocolVersion.Equals(.ProtocolVersion) <> True Then
					Return False
				End If

			End With
			Return True
		End Function


		#End Region

	End Class
	#Region "COpenAPISupportVersionList"
	''' <summary>
	''' Typed wrapper over CollectionBase's inner List. Each member only casts or forwards, so index
	''' checks and their exceptions come from the underlying list.
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.Version")> _
	Public Class COpenAPISupportVersionList
		Inherits CollectionBase

		''' <summary>
		''' インデクサ 
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
			Get
				Return DirectCast(Me.List.Item(index), COpenAPISupportVersion)
			End Get
			Set(ByVal value As COpenAPISupportVersion)
				Me.List.Item(index) = value
			End Set
		End Property

		''' <summary>
		''' 追加メソッド
		''' </summary>
		''' <param name="value">追加するOpenAPI態様バージョン</param>
		''' <returns>追加した位置のインデックス</returns>
		Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
			Return Me.List.Add(value)
		End Function

		''' <summary>
		''' インデックス取得処理 
		''' </summary>
		''' <param name="value">検索対象</param>
		''' <returns>指定したオブジェクトのインデックス</returns>
		Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
			' IndexOf, Remove and Contains match with Object.Equals, which COpenAPISupportVersion
			' does not override. Only the very same instance is found, and an equal-valued copy
			' gives -1 here.
			Return Me.List.IndexOf(value)
		End Function

		''' <summary>
		''' インサートメソッド 
		''' </summary>
		''' <param name="index">インサートを行うインデックス番号</param>
		''' <param name="value">インサート対象</param>
		Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
			Me.List.Insert(index, value)
		End Sub

		''' <summary>
		''' オブジェクト削除処理 
		''' </summary>
		''' <param name="value">削除対象</param>
		Public Sub Remove(ByVal value As COpenAPISupportVersion)
			Me.List.Remove(value)
		End Sub

		''' <summary>
		''' 指定オブジェクトの保有確認メソッド
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		''' <returns>保有していた場合True, 保有していない場合False</returns>
		Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
			Return Me.List.Contains(value)
		End Function

		''' <summary>
		''' コピーメソッド 
		''' </summary>
		''' <returns>コピーオブジェクト</returns>
		Public Function Copy() As COpenAPISupportVersionList

			Dim cpy As New COpenAPISupportVersionList

			' Elements are copied one by one through their Copy, so the result holds new element
			' objects in the same order.
			For i As Integer = 0 To Me.Count - 1
				cpy.Add(Me.Item(i).Copy)
			Next

			Return cpy

		End Function

		''' <summary>
		''' 比較メソッド 
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>確認結果</returns>
		Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

			' A Nothing argument returns False instead of throwing, unlike the other Equals
			' methods in this file.
			If objInfo Is Nothing Then
				Return False
			End If

			'数を確認する
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			' Comparison is positional and uses the typed Equals: two lists holding records A and
			' B as [A, B] and [B, A] are unequal.
			For i As Integer = 0 To Me.Count - 1
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then
					Return False
				End If
			Next

			Return True

		End Function

	End Class
	#End Region
	#Region "COpenAPIVersionInf"
	<XmlType(Namespace:="DataObjectV521.Device.Version")> _
	Public Class COpenAPIVersionInf
		Private mySupportVersion As COpenAPISupportVersionList     '態様サポートバージョン（Undo）
		#Region "プロパティ"
		''' <summary>
		''' 態様サポートバージョン
		''' </summary>
		Public Property SupportVersion() As COpenAPISupportVersionList
			Get
				Return Me.mySupportVersion
			End Get
			Set(ByVal Value As COpenAPISupportVersionList)
				Me.mySupportVersion = Value
			End Set
		End Property
		#End Region
		#Region "コンストラクタ"
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
			'Private member の初期化はここで記述
			mySupportVersion = New COpenAPISupportVersionList
		End Sub
		#End Region
		#Region "コピーメソッド"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーインスタンス</returns>
		Public Function Copy() As COpenAPIVersionInf
			Dim cpy As New COpenAPIVersionInf
			With cpy
				.SupportVersion = Me.SupportVersion.Copy
			End With
			Return cpy
		End Function
		#End Region
		#Region "比較メソッド"
		''' <summary>
		''' 比較メソッド
		''' </summary>
		Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
			With objInfo
				' Equality of this record reduces to the ordered, element-wise list comparison;
				' objInfo itself must not be Nothing.
				If Me.SupportVersion.Equals(.SupportVersion) <> True Then
					Return False
				End If
			End With
			Return True
		End Function
		#End Region

	End Class
	#End Region
    #Region "WSDLに関して追加"
    <XmlType(Namespace:="DataObjectV521.Device.Version")> _
    Public Class CWsdl
        ''' <summary>
        ''' Initialized at declaration rather than in the constructor, so a new CWsdl has Enable ""
        ''' until it is set. Equals treats "" and "Off" as different.
        ''' </summary>
        Private myEnable As String = ""     '対応状況：(def)""　(Values)On / Off
		Private myVersion As CWsdlVersion       'WSDLバージョン
		#Region "プロパティ"
		''' <summary>
		''' 対応状況
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

		''' <summary>
		''' WSDLバージョン
		''' </summary>
		Public Property Version() As CWsdlVersion
			Get
				Return myVersion
			End Get
			Set(ByVal Value As CWsdlVersion)
				myVersion = Value
			End Set
        End Property

        #End Region
        #Region "コンストラクタ"
        ''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
			'Private member の初期化はここで記述
			myVersion = New CWsdlVersion
		End Sub
		#End Region
		#Region "コピーメソッド"
        ''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーインスタンス</returns>
		Public Function Copy() As CWsdl
			Dim cpy As New CWsdl
			With cpy
				.Enable = Me.Enable
				.Version = Me.Version.Copy
			End With
			Return cpy
		End Function
		#End Region
		#Region "比較メソッド"
		''' <summary>
		''' 比較メソッド
		''' </summary>
		Public Function Equals(ByVal objInfo As CWsdl) As Boolean
			With objInfo
				' Enable is compared as exact text, then the version; a Nothing Enable on this
				' instance throws.
				If Me.Enable.Equals(.Enable) <> True Then
					Return False
				End If
				If Me.Version.Equals(.Version) <> True Then
					Return False
				End If
			End With
			Return True
		End Function
		#End Region
    End Class
#End Region
    #Region "CWsdlVersion"
    <XmlType(Namespace:="DataObjectV521.Device.Version")> _
    Public Class CWsdlVersion
        ''' <summary>
        ''' Major and Minor are free text, empty after construction, and are never parsed as
        ''' numbers.
        ''' </summary>
        Private myMajor As String
        Private myMinor As String
#Region "プロパティ"
        Public Property Major() As String
            Get
                Return Me.myMajor
            End Get
            Set(ByVal Value As String)
                Me.myMajor = Value
            End Set
        End Property
        Public Property Minor() As String
            Get
                Return Me.myMinor
            End Get
            Set(ByVal Value As String)
                Me.myMinor = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        Public Sub New()
            Me.myMajor = ""
            Me.myMinor = ""
        End Sub
#End Region
#Region "コピーメソッド"
        ''' <summary>
        ''' Strings are immutable, so assigning them gives a copy that later edits to this instance
        ''' cannot change.
        ''' </summary>
        Public Function Copy() As CWsdlVersion
            Dim l_objCWsdlVersion As New CWsdlVersion
            With l_objCWsdlVersion
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return l_objCWsdlVersion
        End Function
#End Region
#Region "比較メソッド"
        ''' <summary>
        ''' Compared as ordinal strings, so Major "1" and "01" differ, and there is only equality
        ''' here, no ordering. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            With objInfo
                If Me.Major.Equals(.Major) <> True Then
                    Return False
                End If
                If Me.Minor.Equals(.Minor) <> True Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
    #End Region

End Namespace
