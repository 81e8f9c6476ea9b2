' Holds one key entry as four strings. Copy gives a field-by-field duplicate and Equals compares
' all four in order, and CKeyList relies on both to copy and compare whole key lists element by
' element.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' Keyクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CKey

		Private myIndex As String = ""
		''' <summary>
		''' キー番号
		''' </summary>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(Value As String)
				myIndex = value
			End Set
		End Property

		Private myType As String = ""
		''' <summary>
		''' ASCII/Hex
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(Value As String)
				myType = value
			End Set
		End Property

		''' <summary>
		''' Length is kept as a string and is not checked against the actual length of StringInfo.
		''' </summary>
		Private myLength As String = ""
		''' <summary>
		''' キーの長さ
		''' </summary>
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set(Value As String)
				myLength = value
			End Set
		End Property

		''' <summary>
		''' The field is named myString but is exposed, and serialized, as StringInfo.
		''' </summary>
		Private myString As String = ""
		''' <summary>
		''' キーの値
		''' </summary>
		Public Property StringInfo() As String
			Get
				Return myString
			End Get
			Set(Value As String)
				myString = value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CKey
			' Strings are immutable, so the copy shares no state that a later change could reach.
			Dim myCopy As New CKey()
			With myCopy
				.Index = Me.Index
				.Type = Me.Type
				.Length = Me.Length
				.StringInfo = Me.StringInfo
			End With
			Return myCopy
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
			' objInfo must not be Nothing, since its members are read directly. The comparison is
			' ordinal, so keys that differ only in letter case are unequal.
			With objInfo
				If Not Me.Index.Equals(.Index) Then
					Return False
				End If
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.Length.Equals(.Length) Then
					Return False
				End If
				If Not Me.StringInfo.Equals(.StringInfo) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
