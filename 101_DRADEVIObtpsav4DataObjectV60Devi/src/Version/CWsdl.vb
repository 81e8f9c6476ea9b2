' Holds a WSDL enable flag and a major/minor version as strings, serialized under one XML
' namespace. CWsdl keeps its flag next to a CWsdlVersion and hands copying and comparison of the
' version to it. Both classes start with empty strings and a new version object, so that Equals
' can compare fields without meeting Nothing.
Namespace Version

	''' <summary>
	''' クラス
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Version")> _
	Public Class CWsdl

		Private myEnable As String
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Private myVersion As CWsdlVersion
		Public Property Version() As CWsdlVersion
			Get
				Return myVersion
			End Get
			Set(ByVal value As CWsdlVersion)
				myVersion = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' An empty string rather than Nothing lets Equals call Enable.Equals on a new object.
			Me.myEnable = ""
			Me.myVersion = New CWsdlVersion
		End Sub

		''' <summary>
		''' 内容を複製したオブジェクトを返す
		''' </summary>
		Public Function Copy() As CWsdl
			Dim objInfo As New CWsdl
			With objInfo
				.Enable = Me.Enable
				' The version is cloned instead of shared, so changing the copy's Major or Minor
				' leaves this object unchanged.
				.Version = Me.Version.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 設定値を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CWsdl) As Boolean
			With objInfo
				' The comparison is ordinal and case-sensitive, and it needs objInfo and both
				' Enable values to be non-Nothing.
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Version.Equals(.Version) = False Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' クラス
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Version")> _
	Public Class CWsdlVersion

		Private myMajor As String
		Public Property Major() As String
			Get
				Return myMajor
			End Get
			Set(ByVal value As String)
				myMajor = value
			End Set
		End Property

		Private myMinor As String
		Public Property Minor() As String
			Get
				Return myMinor
			End Get
			Set(ByVal value As String)
				myMinor = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Both parts start as "" so that Copy and Equals work before any value is set.
			Me.myMajor = ""
			Me.myMinor = ""
		End Sub

		''' <summary>
		''' 内容を複製したオブジェクトを返す
		''' </summary>
		Public Function Copy() As CWsdlVersion
			Dim objInfo As New CWsdlVersion
			With objInfo
				.Major = Me.Major
				.Minor = Me.Minor
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 設定値を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
			With objInfo
				' The parts are compared as text, not as numbers, so a Major of "1" and one of
				' "01" are unequal.
				If Me.Major.Equals(.Major) = False Then Return False
				If Me.Minor.Equals(.Minor) = False Then Return False
			End With
			Return True
		End Function

	End Class
End Namespace
